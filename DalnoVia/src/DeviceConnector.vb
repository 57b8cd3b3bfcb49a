' A Panel that draws each audio device of the opened project as a box, with input pins down its
' left edge and output pins down its right edge, and lets the user wire outputs to inputs with the
' mouse. ImportFromProject builds one DisplayedObject per device and one DisplayedConnection per
' stored connection, then PositionAll lays the boxes out in columns. Draw renders the whole scene
' into a fresh bitmap, which a docked PictureBox shows. The PictureBox mouse handlers share drag,
' pan and rubber-band state through private fields, edit only DisplayedConnections and raise
' events. ExportToProject writes the edited wiring back onto the devices' connection points.
Imports DalnoVia.Setup.Audio

Public Class DeviceConnector
    Inherits Panel
    ''' <summary>
    ''' Raised on a left mouse-down with the newly clicked box, but not when the same box is clicked
    ''' again. Raised with Nothing whenever the click lands on no box, even if nothing was selected
    ''' before. A click on a pin returns before either case, so it raises nothing.
    ''' </summary>
    Public Event SelectedObjectChanged(SelectedObject As DisplayedObject)
    ''' <summary>
    ''' Raised on mouse-up only after the connection is already in DisplayedConnections.
    ''' ImportFromProject and ExportToProject do not raise it.
    ''' </summary>
    Public Event NewConnection(Connection As DisplayedConnection)
    ''' <summary>
    ''' Raised after the connection has left DisplayedConnections. This happens when an input pin is
    ''' grabbed, when an occupied input is replaced on drop, and for each link of a box removed by
    ''' DeleteObject.
    ''' </summary>
    Public Event DeletedConnection(Connection As DisplayedConnection)

#Region "Displayed Objects"
    ''' <summary>
    ''' Wraps one AudioSetup.DeviceConnections as a box. Position is in world coordinates, before
    ''' GlobalOffset is added. Its pins are made once in the constructor, one per device input and
    ''' output, in the device's order.
    ''' </summary>
    Public Class DisplayedObject
        ''' <summary>
        ''' Chosen in the constructor from the runtime type of the device. Undefinded is the default
        ''' value, so it stays when no type test matches.
        ''' </summary>
        Public Enum ObjectTypes
            Undefinded
            AudioPlayer
            AudioInput
            AudioMixer
            AudioOutput
            AudioRecorder
            AudioFX
        End Enum

        ''' <summary>
        ''' One drawing primitive, positioned relative to its owner's Position. Draw reads the
        ''' fields by ShapeType: Line uses PointsList(0..1), Curve uses PointsList(0..3) and the
        ''' polygons use every point. Rectangles, ellipses and images use Position and Size. Text
        ''' uses Position and the size of the Rectangle drawn before it.
        ''' </summary>
        Public Class VirtualShape
            Public Enum ShapesTypes
                Line
                Curve
                Polygon
                FPolygon
                Rectangle
                FRectangle
                Ellipse
                FEllipse
                Text
                Image
            End Enum

            Public Property ShapeType As ShapesTypes
            Public Property Position As Point
            Public Property Size As Size
            Public Property Text As String
            Public Property PointsList As List(Of Point)
            Public Property Width As Single
            Public Property Color As Color
            Public Property Image As Drawing.Image

            ''' <summary>
            ''' Point, Size and Color are structures, so a Nothing default gives their zero value,
            ''' such as Size 0x0 or Color.Empty.
            ''' </summary>
            Public Sub New(ShapeType As ShapesTypes, Optional Position As Point = Nothing, Optional Size As Size = Nothing,
                           Optional Text As String = "", Optional PointsList As List(Of Point) = Nothing,
                           Optional Width As Single = 1, Optional Color As Color = Nothing, Optional Image As Drawing.Image = Nothing)
                Me.ShapeType = ShapeType
                Me.Position = Position
                Me.Size = Size
                Me.Text = Text
                Me.PointsList = PointsList
                Me.Width = Width
                Me.Color = Color
                Me.Image = Image
            End Sub
        End Class

        Public Property Obj As AudioSetup.DeviceConnections
        Public Property Position As Point
        ''' <summary>
        ''' Computed from the first shape of DrawingPattern, which for every ObjectTypes member is
        ''' the filled 100 x Height background. Each read rebuilds the whole pattern.
        ''' </summary>
        Public ReadOnly Property Size As Size
            Get
                Return DrawingPattern(0).Size
            End Get
        End Property
        ''' <summary>
        ''' The order of this list sets each pin's index, its vertical position and the number drawn
        ''' beside it.
        ''' </summary>
        Public Property InputPoints As New List(Of ConnectionPoint)
        Public Property OutputPoints As New List(Of ConnectionPoint)
        Public Property ObjectType As ObjectTypes
        ''' <summary>
        ''' The type tests run in order and the first match wins, so if one of these device classes
        ''' derives from another, the earlier test decides.
        ''' </summary>
        Public Sub New(Obj As AudioSetup.DeviceConnections)
            Me.Obj = Obj

            If TypeOf Obj.Device Is AudioPlayer Then
                ObjectType = ObjectTypes.AudioPlayer
            ElseIf TypeOf (Obj.Device) Is AudioInput Then
                ObjectType = ObjectTypes.AudioInput
            ElseIf TypeOf (Obj.Device) Is AudioMixer Then
                ObjectType = ObjectTypes.AudioMixer
            ElseIf TypeOf (Obj.Device) Is AudioFX Then
                ObjectType = ObjectTypes.AudioFX
            ElseIf TypeOf (Obj.Device) Is AudioRecorder Then
                ObjectType = ObjectTypes.AudioRecorder
            ElseIf TypeOf (Obj.Device) Is AudioOutput Then
                ObjectType = ObjectTypes.AudioOutput
            End If

            ' Labels are 1-based because the count is taken before the add. Three inputs give
            ' "Input #1", "Input #2" and "Input #3".
            For x = 0 To Obj.Inputs.Count - 1
                InputPoints.Add(New ConnectionPoint(Obj.Inputs(x), Me, "Input #" & InputPoints.Count + 1))
            Next
            For x = 0 To Obj.Outputs.Count - 1
                OutputPoints.Add(New ConnectionPoint(Obj.Outputs(x), Me, "Output #" & OutputPoints.Count + 1))
            Next
        End Sub
        ''' <summary>
        ''' Rebuilt on every read. Height is at least 100 and grows to fit the lowest pin plus one
        ''' hover radius. With 6 inputs, the last pin's y is 10 + 5*20 = 110, so Height is 120. With
        ''' 4 inputs it is 10 + 3*20 + 10 = 80, so Height stays 100.
        ''' </summary>
        Public ReadOnly Property DrawingPattern As List(Of VirtualShape)
            Get
                Dim Height As Integer = 100
                If InputPoints.Count <> 0 Then
                    Height = Math.Max(Height, InputPoints.Last.GetYPos + ConnectionPointHoverRadius)
                End If
                If OutputPoints.Count <> 0 Then
                    Height = Math.Max(Height, OutputPoints.Last.GetYPos + ConnectionPointHoverRadius)
                End If

                ' Every pattern follows the same order: fill first, then outline, then icon, then
                ' name. Draw depends on the outline Rectangle coming before the Text, because the
                ' Rectangle sets the bounds the label is wrapped in.
                Select Case ObjectType
                    Case ObjectTypes.Undefinded
                        Dim List As New List(Of VirtualShape)
                        ' Undefinded boxes get no icon, only the background, the outline and the
                        ' device name.
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioPlayer
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.cd_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioInput
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.microphone_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioMixer
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.mixer_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioFX
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.fx_sign_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioOutput
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.speaker_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    Case ObjectTypes.AudioRecorder
                        Dim List As New List(Of VirtualShape)
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.FRectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.White))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Rectangle, New Point(0, 0), New Size(100, Height), Color:=Drawing.Color.Black))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Image, New Point(20, 20), New Size(60, 60), Image:=My.Resources.cassette_small))
                        List.Add(New VirtualShape(VirtualShape.ShapesTypes.Text, New Point(5, 5), Nothing, Obj.Device.Name, Color:=Drawing.Color.Black))
                        Return List
                    ' Reached only for a value outside the enum. The empty list would make Size
                    ' fail, because Size reads element 0.
                    Case Else
                        Return New List(Of VirtualShape)
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Links a display output pin to a display input pin. Both constructors mark it Connected.
    ''' </summary>
    Public Class DisplayedConnection
        Public Enum ConnectionStatus
            Disconnected
            Connected
        End Enum

        Public Property SourceOutput As ConnectionPoint
        Public Property DestinationInput As ConnectionPoint
        Public Status As ConnectionStatus
        ''' <summary>
        ''' True only when both ends are set. ImportFromProject can leave an end Nothing when
        ''' GetConnectionPointFor finds no matching pin.
        ''' </summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return Me.SourceOutput IsNot Nothing And Me.DestinationInput IsNot Nothing
            End Get
        End Property
        ''' <summary>
        ''' Used by ImportFromProject, which assigns the two ends afterwards.
        ''' </summary>
        Public Sub New()
            Me.Status = ConnectionStatus.Connected
        End Sub
        Public Sub New(Output As ConnectionPoint, Input As ConnectionPoint)
            Me.SourceOutput = Output
            Me.DestinationInput = Input
            Me.Status = ConnectionStatus.Connected
        End Sub
    End Class

    ''' <summary>
    ''' One pin on a box. Its direction and index are not stored; each is found again on every call
    ''' by searching the owner's lists. A point in neither list gets IndexOf = -1, counts as an
    ''' output and sits at y = 10 - 20 = -10.
    ''' </summary>
    Public Class ConnectionPoint
        Public Enum InputOutput
            Input
            Output
        End Enum

        Public Property Obj As DisplayedObject
        Public Property Name As String = ""
        Public Property ConnectionPoint As AudioSetup.ConnectionPoint = Nothing

        ''' <summary>
        ''' Zero-based position in whichever list holds this point.
        ''' </summary>
        Public ReadOnly Property GetNumber As Integer
            Get
                If Obj.InputPoints.Contains(Me) Then Return Obj.InputPoints.IndexOf(Me)
                Return Obj.OutputPoints.IndexOf(Me)
            End Get
        End Property
        ''' <summary>
        ''' Gives the pin centre relative to the box corner: inputs sit at x = 0 and outputs at x =
        ''' box width. An output with index 1 on a 100-wide box is at (100, 30).
        ''' </summary>
        Public Function GetOffset() As Size
            If Obj.InputPoints.Contains(Me) Then
                Return New Size(0, GetYPos)
            End If
            Return New Size(Obj.Size.Width, GetYPos)
        End Function
        ''' <summary>
        ''' Centres are spaced two radii apart, so neighbouring hover circles touch without
        ''' overlapping: index 0 is at 10, index 1 at 30 and index 2 at 50.
        ''' </summary>
        Public Function GetYPos() As Integer
            If Obj.InputPoints.Contains(Me) Then
                Return ConnectionPointHoverRadius + (Obj.InputPoints.IndexOf(Me) * ConnectionPointHoverRadius * 2)
            End If
            Return ConnectionPointHoverRadius + (Obj.OutputPoints.IndexOf(Me) * ConnectionPointHoverRadius * 2)
        End Function
        Public ReadOnly Property Direction As InputOutput
            Get
                If Obj.InputPoints.Contains(Me) Then Return InputOutput.Input
                Return InputOutput.Output
            End Get
        End Property
        Public Sub New(ConnectionPoint As AudioSetup.ConnectionPoint, Obj As DisplayedObject, Optional Name As String = "")
            Me.Obj = Obj
            ' An empty name falls back to "Untitled ConnectionPoint". IIf evaluates both branches
            ' and returns Object, which is converted to String here.
            Me.Name = IIf(Name <> "", Name, "Untitled ConnectionPoint")
            Me.ConnectionPoint = ConnectionPoint
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' ConnectionsShape is never assigned in the constructor, so it starts at Bezier, the first
    ''' member.
    ''' </summary>
    Public Enum ConnectionsShapes
        Bezier
        Linear
        Angular
    End Enum

    ''' <summary>
    ''' List order is paint order: later boxes cover earlier ones. Hit tests therefore walk the list
    ''' backwards so the topmost box wins, and mouse-down moves a clicked box to the end.
    ''' </summary>
    Public DisplayedObjects As New List(Of DisplayedObject)
    Public DisplayedConnections As New List(Of DisplayedConnection)
    ''' <summary>
    ''' Receives all mouse input. Its Image is replaced on every Draw.
    ''' </summary>
    Private PBox As PictureBox
    ''' <summary>
    ''' Serves as the click and hover radius around a pin, half the spacing between pins, and the
    ''' padding below the lowest pin.
    ''' </summary>
    Private Const ConnectionPointHoverRadius As Integer = 10
    Public ConnectionsShape As ConnectionsShapes
    ''' <summary>
    ''' Set when Draw painted a pin tooltip, so that the next mouse move redraws and the tooltip
    ''' follows or disappears.
    ''' </summary>
    Private RepaintMeNextTime As Boolean = False
    ''' <summary>
    ''' Guards against re-entry. A Draw call that arrives while another is running returns at once.
    ''' </summary>
    Private CurrentlyDrawing As Boolean = False

    ''' <summary>
    ''' The PictureBox fills the panel, so it, not the panel, receives the mouse events wired up
    ''' below.
    ''' </summary>
    Public Sub New()
        Me.BackColor = Color.White

        PBox = New PictureBox
        Me.Controls.Add(PBox)
        PBox.Dock = DockStyle.Fill

        AddHandler PBox.MouseDown, AddressOf PBox_MouseDown
        AddHandler PBox.MouseUp, AddressOf PBox_MouseUp
        AddHandler PBox.MouseMove, AddressOf PBox_MouseMove
    End Sub
    ''' <summary>
    ''' Runs in two passes. All boxes are created first so GetConnectionPointFor can resolve pins on
    ''' any device. Connections are then read from outputs only, so each stored link becomes one
    ''' DisplayedConnection, even though ExportToProject stores it on both of its ends.
    ''' </summary>
    Public Sub ImportFromProject()
        Dim Project As AudioSetup = MainProject.OpenedProject.AudioSetup
        DisplayedObjects.Clear()
        DisplayedConnections.Clear()

        For Each device In Project.Devices
            Dim d As New DisplayedObject(device)
            DisplayedObjects.Add(d)
        Next
        For Each device In Project.Devices
            For Each output In device.Outputs
                For Each connection In output.Connections
                    Dim Do_C As New DisplayedConnection
                    Do_C.SourceOutput = GetConnectionPointFor(connection.SourceOutput)
                    Do_C.DestinationInput = GetConnectionPointFor(connection.DestinationInput)
                    DisplayedConnections.Add(Do_C)
                Next
            Next
        Next

        ' PositionAll already calls Draw when there are boxes. The explicit Draw still clears the
        ' view when the project has no devices.
        PositionAll()
        Draw()
    End Sub
    ''' <summary>
    ''' Rebuilds the stored wiring from the display. First every input and output of each displayed
    ''' device is emptied, then one AudioSetup.Connection per DisplayedConnection is added to both
    ''' its ends. Clearing first keeps repeated exports from duplicating links. Devices come back in
    ''' display (paint) order, and a connection with a Nothing end would throw here.
    ''' </summary>
    Public Function ExportToProject() As List(Of AudioSetup.DeviceConnections)
        Dim Devices As New List(Of AudioSetup.DeviceConnections)

        'Delete all connections sheduled
        For Each Device In DisplayedObjects
            Devices.Add(Device.Obj)
            For Each Input As AudioSetup.ConnectionPoint In Device.Obj.Inputs
                Input.Connections.Clear()
            Next
            For Each Output In Device.Obj.Outputs
                Output.Connections.Clear()
            Next
        Next

        'Recreate all connections
        For Each Connection In DisplayedConnections
            Dim c As New AudioSetup.Connection(Connection.SourceOutput.ConnectionPoint, Connection.DestinationInput.ConnectionPoint)
            ' The same Connection instance goes on both ends, matching how ImportFromProject reads
            ' a link from its source output.
            Connection.DestinationInput.ConnectionPoint.Connections.Add(c)
            Connection.SourceOutput.ConnectionPoint.Connections.Add(c)
        Next

        Return Devices
    End Function
    ''' <summary>
    ''' Returns each distinct box fed by any output of the given box, matched by reference, in order
    ''' of discovery: outputs in order, then connections in list order.
    ''' </summary>
    Public Function GetDirectForwardDO(DisplayedObject As DisplayedObject) As List(Of DisplayedObject)
        Dim Devices As New List(Of DisplayedObject)
        For Each Output In DisplayedObject.OutputPoints
            For Each Connection In DisplayedConnections
                If Connection.SourceOutput Is Output And Not Devices.Contains(Connection.DestinationInput.Obj) Then
                    Devices.Add(Connection.DestinationInput.Obj)
                End If
            Next
        Next
        Return Devices
    End Function
    ''' <summary>
    ''' The mirror of GetDirectForwardDO: each distinct box whose output feeds one of this box's
    ''' inputs.
    ''' </summary>
    Public Function GetDirectBackwardDO(DisplayedObject As DisplayedObject) As List(Of DisplayedObject)
        Dim Devices As New List(Of DisplayedObject)
        For Each Input As ConnectionPoint In DisplayedObject.InputPoints
            For Each Connection In DisplayedConnections
                If Connection.DestinationInput Is Input And Not Devices.Contains(Connection.SourceOutput.Obj) Then
                    Devices.Add(Connection.SourceOutput.Obj)
                End If
            Next
        Next
        Return Devices
    End Function
    ''' <summary>
    ''' Moves the box, not the view, so it appears centred under the current pan. It does not
    ''' redraw. With an 800x600 panel, no pan and a 100x100 box, the Position becomes (350, 250).
    ''' </summary>
    Public Sub CenterThis(DisplayedObject As DisplayedObject)
        DisplayedObject.Position = New Point(0 - GlobalOffset.X + (Me.Size.Width / 2) - (DisplayedObject.Size.Width / 2),
                                    0 - GlobalOffset.Y + (Me.Size.Height / 2) - (DisplayedObject.Size.Height / 2))
    End Sub
    ''' <summary>
    ''' Column layout. Each round picks an unplaced box with the fewest inputs as a root, stacks it
    ''' in the first column at x = 100, and lets SubPosition lay out everything downstream in later
    ''' columns. YPos holds the next free y for each column and persists across rounds, so trees
    ''' from later roots stack below earlier ones.
    ''' </summary>
    Public Sub PositionAll()
        If DisplayedObjects.Count = 0 Then Exit Sub

        Dim PlacedObjects As New List(Of DisplayedObject)
        Dim XPos As Integer = 100
        Dim YPos As New List(Of Integer) From {ConnectionPointHoverRadius}

        While PlacedObjects.Count < DisplayedObjects.Count
            ' Finds the first unplaced box as the starting candidate. The loop stops at the last
            ' index even if that box is placed.
            Dim i As Integer = 0
            Dim DO_ As DisplayedObject = DisplayedObjects(i)
            While PlacedObjects.Contains(DO_) And i < DisplayedObjects.Count - 1
                i += 1
                DO_ = DisplayedObjects(i)
            End While
            If i = DisplayedObjects.Count Then Exit Sub

            ' Takes the unplaced box with strictly fewer inputs, so ties keep the earlier box. The
            ' scan stops early at the first box with no inputs.
            For Each d In DisplayedObjects
                If PlacedObjects.Contains(d) Then
                ElseIf d.InputPoints.Count < DO_.InputPoints.Count Then

                    'StartingObject
                    DO_ = d
                    If d.InputPoints.Count = 0 Then
                        Exit For
                    End If
                End If
            Next

            XPos = 100

            DO_.Position = New Point(XPos, YPos(0))
            ' Leaves a 20-pixel gap before the next box in column 0.
            YPos(0) += DO_.Size.Height + 20
            PlacedObjects.Add(DO_)
            ' Downstream boxes start in column index 1.
            SubPosition(DO_, XPos, YPos, 1, PlacedObjects)
        End While

        Draw()
    End Sub
    ''' <summary>
    ''' Works depth-first. Each unplaced direct successor goes 200 pixels right of the parent's
    ''' right edge, at that column's next free y, and its own successors go one column further. A
    ''' root at x = 100 with width 100 puts its child at x = 400 and a grandchild at x = 700. Boxes
    ''' already placed are skipped, which also ends the recursion around cycles.
    ''' </summary>
    Private Sub SubPosition(DisplayedObject As DisplayedObject, XPos As Integer, ByRef YPos As List(Of Integer), ByRef YPosIndex As Integer, ByRef PlacedObjects As List(Of DisplayedObject))
        ' New columns start at y = 10. The list grows until the requested column index exists.
        While YPos.Count < (YPosIndex + 1)
            YPos.Add(ConnectionPointHoverRadius)
        End While

        For Each device In GetDirectForwardDO(DisplayedObject)
            If PlacedObjects.Contains(device) Then
            Else
                device.Position = New Point(XPos + DisplayedObject.Size.Width + 200, YPos(YPosIndex))
                PlacedObjects.Add(device)
                YPos(YPosIndex) += device.Size.Height + 20
                ' YPosIndex + 1 is an expression, so ByRef receives a temporary copy and the
                ' caller's index is left unchanged.
                SubPosition(device, (XPos + DisplayedObject.Size.Width + 200), YPos, YPosIndex + 1, PlacedObjects)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Linear search by reference. Returns Nothing when the device has no box.
    ''' </summary>
    Private Function GetDisplayedObjectFor(Device As AudioSetup.DeviceConnections) As DisplayedObject
        For Each dev In DisplayedObjects
            If dev.Obj Is Device Then Return dev
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Finds the box through the point's Device, then matches the point by reference among outputs
    ''' and then inputs. It requires that device to have a box and returns Nothing when no pin
    ''' matches.
    ''' </summary>
    Private Function GetConnectionPointFor(ConnectionPoint As AudioSetup.ConnectionPoint) As ConnectionPoint
        Dim DO_ As DisplayedObject = GetDisplayedObjectFor(ConnectionPoint.Device)

        For Each c In DO_.OutputPoints
            If c.ConnectionPoint Is ConnectionPoint Then Return c
        Next
        For Each c In DO_.InputPoints
            If c.ConnectionPoint Is ConnectionPoint Then Return c
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Pans the view instead of moving the box; it is CenterThis's formula solved for the offset. A
    ''' 100x100 box at (1000, 400) in an 800x600 panel gives an offset of (-650, -150), so the box
    ''' is drawn at (350, 250).
    ''' </summary>
    Public Sub CenterDisplayOn(DisplayedObject As DisplayedObject)
        GlobalOffset = New Point(0 - DisplayedObject.Position.X + (Me.Size.Width / 2) - (DisplayedObject.Size.Width / 2),
                                    0 - DisplayedObject.Position.Y + (Me.Size.Height / 2) - (DisplayedObject.Size.Height / 2))
        Draw()
    End Sub
    ''' <summary>
    ''' Drawn with a thick outline and used by the Delete key. Mouse-down clears it before hit
    ''' testing.
    ''' </summary>
    Public LastSelectedObject As DisplayedObject
    ''' <summary>
    ''' Sets the highlight from code, without raising SelectedObjectChanged.
    ''' </summary>
    Public Sub SelectObject(DisplayedObject As DisplayedObject)
        LastSelectedObject = DisplayedObject
        Draw()
    End Sub
#Region "Drawing"
    ''' <summary>
    ''' Repaints everything into a new panel-sized bitmap. Boxes are handled in list order: first
    ''' the connections touching the box, then its shapes, pins and tooltips, and at the end the
    ''' rubber band. A connection is drawn once for each of its ends, and later boxes cover earlier
    ''' lines. e supplies the mouse position for tooltips and the rubber band.
    ''' </summary>
    Public Sub Draw(Optional e As MouseEventArgs = Nothing, Optional HoveredObject As DisplayedObject = Nothing)
        If Me.CurrentlyDrawing Then Exit Sub
        ' An empty control, as when its form is minimized, can hold no bitmap.
        If Me.Width = 0 Or Me.Height = 0 Then Exit Sub
        Me.CurrentlyDrawing = True
        ' Cleared on each pass and set again only if this pass draws a tooltip.
        RepaintMeNextTime = False

        Dim bmp As New Bitmap(Me.Width, Me.Height)
        Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
        Dim p As New Pen(Color.Black, 3)
        Dim pt As New Pen(Color.Red, 1)
        Dim pc As New Pen(Color.LightGray, 2)
        Dim pch As New Pen(Color.Green, 2)

        Dim TextFont As New Font("Segoe UI", 12)
        Dim TextFont2 As New Font("Segoe UI", 7)

        ' Without an explicit box the hover is derived from e. With no e, nothing is hovered.
        If HoveredObject Is Nothing Then HoveredObject = ObjectHovered(e)

        'Draw the connecions
        For Each DO_ In DisplayedObjects
            Dim cp As Pen = pc
            For Each dc In DisplayedConnections
                ' Links touching the hovered box are drawn green, and all others light gray.
                If dc.SourceOutput.Obj Is DO_ Or dc.DestinationInput.Obj Is DO_ Then
                    If dc.SourceOutput.Obj Is HoveredObject Or dc.DestinationInput.Obj Is HoveredObject Then
                        cp = pch
                    Else
                        cp = pc
                    End If

                    ' Pin centres are in world coordinates. GlobalOffset is added only at the
                    ' drawing calls.
                    Dim SourcePoint As Point = dc.SourceOutput.Obj.Position + dc.SourceOutput.GetOffset
                    Dim DestinationPoint As Point = dc.DestinationInput.Obj.Position + dc.DestinationInput.GetOffset
                    If ConnectionsShape = ConnectionsShapes.Bezier Then
                        ' Uses control points (dest.X, src.Y) and (src.X, dest.Y). From (200,30)
                        ' to (400,130) the controls are (400,30) and (200,130).
                        g.DrawBezier(cp,
                                     SourcePoint + GlobalOffset,
                                     New Point(DestinationPoint.X, SourcePoint.Y) + GlobalOffset,
                                     New Point(SourcePoint.X, DestinationPoint.Y) + GlobalOffset,
                                     DestinationPoint + GlobalOffset
                        )
                    ElseIf ConnectionsShape = ConnectionsShapes.Linear Then
                        g.DrawLine(cp,
                                     SourcePoint + GlobalOffset,
                                     DestinationPoint + GlobalOffset
                        )
                    ElseIf ConnectionsShape = ConnectionsShapes.Angular Then
                        ' Three segments with a vertical step at the midpoint x. From (200,30) to
                        ' (400,130) the path is (200,30), (300,30), (300,130), (400,130).
                        g.DrawLine(cp,
                                     SourcePoint + GlobalOffset,
                                     New Point(SourcePoint.X + ((DestinationPoint.X - SourcePoint.X) / 2), SourcePoint.Y) + GlobalOffset
                        )
                        g.DrawLine(cp,
                                     New Point(SourcePoint.X + ((DestinationPoint.X - SourcePoint.X) / 2), SourcePoint.Y) + GlobalOffset,
                                     New Point(SourcePoint.X + ((DestinationPoint.X - SourcePoint.X) / 2), DestinationPoint.Y) + GlobalOffset
                        )
                        g.DrawLine(cp,
                                     New Point(SourcePoint.X + ((DestinationPoint.X - SourcePoint.X) / 2), DestinationPoint.Y) + GlobalOffset,
                                     DestinationPoint + GlobalOffset
                        )
                    End If

                End If
            Next

            ' Filled in by the Rectangle shape and read by the Text shape that follows it to bound
            ' the label.
            Dim RecPosition As RectangleF

            For Each VirtualShape In DO_.DrawingPattern
                Select Case VirtualShape.ShapeType
                    Case DisplayedObject.VirtualShape.ShapesTypes.Line
                        ' Line uses only the first two points of PointsList.
                        g.DrawLine(New Pen(VirtualShape.Color),
                                   VirtualShape.PointsList(0) + DO_.Position + GlobalOffset,
                                   VirtualShape.PointsList(1) + DO_.Position + GlobalOffset)
                    Case DisplayedObject.VirtualShape.ShapesTypes.Curve
                        g.DrawBezier(New Pen(VirtualShape.Color),
                                   VirtualShape.PointsList(0) + DO_.Position + GlobalOffset,
                                   VirtualShape.PointsList(1) + DO_.Position + GlobalOffset,
                                   VirtualShape.PointsList(2) + DO_.Position + GlobalOffset,
                                   VirtualShape.PointsList(3) + DO_.Position + GlobalOffset)
                    Case DisplayedObject.VirtualShape.ShapesTypes.Polygon
                        Dim p2(VirtualShape.PointsList.Count - 1) As Point
                        For i = 0 To VirtualShape.PointsList.Count - 1
                            p2(i) = VirtualShape.PointsList(i) + DO_.Position + GlobalOffset
                        Next
                        g.DrawPolygon(New Pen(VirtualShape.Color), p2)
                    Case DisplayedObject.VirtualShape.ShapesTypes.FPolygon
                        Dim p2(VirtualShape.PointsList.Count - 1) As Point
                        For i = 0 To VirtualShape.PointsList.Count - 1
                            p2(i) = VirtualShape.PointsList(i) + DO_.Position + GlobalOffset
                        Next
                        g.FillPolygon(New Drawing.SolidBrush(VirtualShape.Color), p2)
                    Case DisplayedObject.VirtualShape.ShapesTypes.Rectangle
                        Dim prect As Object
                        ' The selected box gets a fixed-colour outline 3 pixels wide instead of
                        ' the shape's own pen.
                        If DO_ Is LastSelectedObject Then
                            prect = New Pen(Drawing.Color.FromArgb(0, 122, 204), 3)
                        Else
                            prect = New Pen(VirtualShape.Color)
                        End If
                        g.DrawRectangle(prect, New Rectangle(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size))
                        RecPosition = New RectangleF(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size)
                    Case DisplayedObject.VirtualShape.ShapesTypes.FRectangle
                        Dim fc As Color = VirtualShape.Color
                        ' The hovered box's fill is darkened by 32 per channel, so white
                        ' (255,255,255) becomes (223,223,223).
                        If DO_ Is HoveredObject Then
                            fc = Drawing.Color.FromArgb(VirtualShape.Color.R - 32, VirtualShape.Color.G - 32, VirtualShape.Color.B - 32)
                        End If
                        g.FillRectangle(New Drawing.SolidBrush(fc), New Rectangle(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size))
                    Case DisplayedObject.VirtualShape.ShapesTypes.Ellipse
                        g.DrawEllipse(New Pen(VirtualShape.Color), New Rectangle(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size))
                    Case DisplayedObject.VirtualShape.ShapesTypes.FEllipse
                        g.FillEllipse(New Drawing.SolidBrush(VirtualShape.Color), New Rectangle(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size))
                    Case DisplayedObject.VirtualShape.ShapesTypes.Text
                        ' The layout rectangle runs from the text origin to the box's right and
                        ' bottom edges, so a long name wraps inside the box. A 100x100 box with
                        ' text at (5,5) gives a 95x95 area.
                        g.DrawString(VirtualShape.Text, TextFont, New Drawing.SolidBrush(VirtualShape.Color),
                                     New RectangleF(VirtualShape.Position + DO_.Position + GlobalOffset,
                                                    New SizeF(RecPosition.Size.Width - VirtualShape.Position.X, RecPosition.Size.Height - VirtualShape.Position.Y)))
                    Case DisplayedObject.VirtualShape.ShapesTypes.Image
                        g.DrawImage(VirtualShape.Image, New Rectangle(DO_.Position + VirtualShape.Position + GlobalOffset, VirtualShape.Size))

                End Select
            Next

            'Draw points
            For Each ip In DO_.InputPoints
                ' A 4x4 circle centred on the pin.
                g.DrawEllipse(pc, New Rectangle(DO_.Position + ip.GetOffset + New Size(-2, -2) + GlobalOffset, New Drawing.Size(4, 4)))
                ' Input numbers sit 3 pixels right of the pin, inside the box. Output numbers sit
                ' one radius left of their pin, also inside the box.
                g.DrawString(DO_.InputPoints.IndexOf(ip) + 1, TextFont2, New SolidBrush(Drawing.Color.Black), New Point(DO_.Position.X + ip.GetOffset.Width + 3, DO_.Position.Y + ip.GetOffset.Height - 5) + GlobalOffset)
            Next
            For Each op In DO_.OutputPoints
                g.DrawEllipse(pc, New Rectangle(DO_.Position + op.GetOffset + New Size(-2, -2) + GlobalOffset, New Drawing.Size(4, 4)))
                g.DrawString(DO_.OutputPoints.IndexOf(op) + 1, TextFont2, New SolidBrush(Drawing.Color.Black), New Point(DO_.Position.X + op.GetOffset.Width - ConnectionPointHoverRadius, DO_.Position.Y + op.GetOffset.Height - 5) + GlobalOffset)
            Next

            ' While dragging from an output, only input tooltips appear, since only inputs are
            ' valid drop targets. With no drag, both kinds appear.
            If ConnectionPointConnecting Is Nothing OrElse ConnectionPointConnecting.Direction = ConnectionPoint.InputOutput.Output Then
                'Draw inputs point's tool tips
                For Each ip In DO_.InputPoints
                    If e IsNot Nothing Then
                        ' Uses Euclidean distance from the mouse to the pin's screen position,
                        ' strictly below the radius. A pin at (100,30) with the mouse at (106,38)
                        ' is 10 away, so no tooltip shows.
                        If Math.Sqrt(((DO_.Position.X + ip.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((DO_.Position.Y + ip.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then
                            g.DrawEllipse(pt, New Rectangle(DO_.Position + ip.GetOffset + New Size(-ConnectionPointHoverRadius, -ConnectionPointHoverRadius) + GlobalOffset, New Drawing.Size(ConnectionPointHoverRadius * 2, ConnectionPointHoverRadius * 2)))
                            Dim s As SizeF = g.MeasureString(ip.Name, TextFont)
                            ' The tooltip box starts 15 pixels below and right of the cursor, with
                            ' 20 pixels of padding around the text drawn at +25.
                            g.FillRectangle(New SolidBrush(Drawing.Color.DarkGray), New RectangleF(New Point(e.X + 15, e.Y + 15), New Drawing.SizeF(s.Width + 20, s.Height + 20)))
                            g.DrawString(ip.Name, TextFont, New SolidBrush(Color.Black), New Point(e.X + 25, e.Y + 25))
                            RepaintMeNextTime = True
                        End If
                    End If
                Next
            End If

            ' The output tooltips mirror the input ones: shown with no drag, or while dragging
            ' from an input.
            If ConnectionPointConnecting Is Nothing OrElse ConnectionPointConnecting.Direction = ConnectionPoint.InputOutput.Input Then
                'Draw outputs point's tool tips
                For Each ip In DO_.OutputPoints
                    If e IsNot Nothing Then
                        If Math.Sqrt(((DO_.Position.X + ip.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((DO_.Position.Y + ip.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then
                            g.DrawEllipse(pt, New Rectangle(DO_.Position + ip.GetOffset + New Size(-ConnectionPointHoverRadius, -ConnectionPointHoverRadius) + GlobalOffset, New Drawing.Size(ConnectionPointHoverRadius * 2, ConnectionPointHoverRadius * 2)))
                            Dim s As SizeF = g.MeasureString(ip.Name, TextFont)
                            g.FillRectangle(New SolidBrush(Drawing.Color.DarkGray), New RectangleF(New Point(e.X + 15, e.Y + 15), New Drawing.SizeF(s.Width + 20, s.Height + 20)))
                            g.DrawString(ip.Name, TextFont, New SolidBrush(Color.Black), New Point(e.X + 25, e.Y + 25))
                            RepaintMeNextTime = True
                        End If
                    End If
                Next
            End If
        Next
        ' The rubber band runs from the grabbed pin to the mouse with the same Bezier control rule
        ' as connections. The mouse position is turned into world coordinates and back only to
        ' reuse that rule.
        If e IsNot Nothing And Not ConnectionPointConnecting Is Nothing Then
            Dim SourcePoint As Point = ConnectionPointConnecting.Obj.Position + ConnectionPointConnecting.GetOffset
            Dim DestinationPoint As Point = e.Location - GlobalOffset
            g.DrawBezier(pc,
                        SourcePoint + GlobalOffset,
                        New Point(DestinationPoint.X, SourcePoint.Y) + GlobalOffset,
                        New Point(SourcePoint.X, DestinationPoint.Y) + GlobalOffset,
                        DestinationPoint + GlobalOffset
                )
        End If

        ' The previous image is disposed before it is replaced. The new bitmap stays with PBox
        ' until the next Draw.
        g.Dispose()
        If Not PBox.Image Is Nothing Then
            PBox.Image.Dispose()
        End If
        PBox.Image = bmp
        ' Refresh repaints immediately rather than waiting for the message loop.
        PBox.Refresh()
        Me.CurrentlyDrawing = False
    End Sub
#End Region

    ''' <summary>
    ''' The box under a left-button drag, from mouse-down until mouse-up.
    ''' </summary>
    Private SelectedObject As DisplayedObject
    ''' <summary>
    ''' The grab point inside the box, so the box does not jump to the cursor. A box at (100,50)
    ''' grabbed at (130,70) gives (30,20), and moving the mouse to (200,100) puts the box at
    ''' (170,80).
    ''' </summary>
    Private SelectedObjectOffset As Size
    ''' <summary>
    ''' The pan, added to every world coordinate when drawing and when hit testing.
    ''' </summary>
    Private GlobalOffset As Point = New Point(0, 0)
    ''' <summary>
    ''' The last mouse position of a middle-button pan. A zero size means no pan is in progress.
    ''' </summary>
    Private GlobalOffsetOffset As Size

    ''' <summary>
    ''' The pin where a wiring drag started, or Nothing.
    ''' </summary>
    Private ConnectionPointConnecting As ConnectionPoint
    ''' <summary>
    ''' On a left click, boxes are checked from the top down; for each box, input pins first, then
    ''' output pins, then the body. Grabbing an input detaches everything wired into it and starts a
    ''' drag that mouse-up can drop onto an output to rewire it. Grabbing an output starts a new
    ''' link. Grabbing a body starts a move.
    ''' </summary>
    Private Sub PBox_MouseDown(sender As Object, e As MouseEventArgs)
        'Left CLick
        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Kept so the event fires only when the selection actually changes.
            Dim lastso As DisplayedObject = LastSelectedObject
            LastSelectedObject = Nothing

            'Account for obect setup
            For x = DisplayedObjects.Count - 1 To 0 Step -1
                Dim Do_ As DisplayedObject = DisplayedObjects(x)

                'Connection setup
                For Each ip In Do_.InputPoints
                    If Math.Sqrt(((Do_.Position.X + ip.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((Do_.Position.Y + ip.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then
                        'Click on an input point

                        'Start with the act of disconnecting the current connection
                        ConnectionPointConnecting = ip
                        ' Connections are collected first, because removing from
                        ' DisplayedConnections inside its own For Each would throw.
                        Dim ListOfConnections As New List(Of DisplayedConnection)
                        For Each dc In DisplayedConnections
                            If dc.DestinationInput Is ip Then ListOfConnections.Add(dc)
                        Next
                        While ListOfConnections.Count > 0
                            Dim dc As DisplayedConnection = ListOfConnections(0)
                            DisplayedConnections.Remove(dc)
                            ListOfConnections.Remove(dc)
                            RaiseEvent DeletedConnection(dc)
                        End While
                        ' Leaves without a selection and without raising SelectedObjectChanged.
                        Exit Sub
                    End If
                Next
                For Each op In Do_.OutputPoints
                    If Math.Sqrt(((Do_.Position.X + op.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((Do_.Position.Y + op.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then
                        'Click on an output point
                        ConnectionPointConnecting = op
                        Exit Sub
                    End If
                Next

                'Obect setup
                If e.X > (Do_.Position.X + GlobalOffset.X) And e.X < (Do_.Position.X + GlobalOffset.X) + Do_.Size.Width And e.Y > (Do_.Position.Y + GlobalOffset.Y) And e.Y < (Do_.Position.Y + Do_.Size.Height + GlobalOffset.Y) Then
                    'Click on an object
                    SelectedObject = Do_
                    SelectedObjectOffset = New Size(e.X - Do_.Position.X, e.Y - Do_.Position.Y)
                    ' Moving the box to the end of the list paints it on top and makes it the
                    ' first one hit next time.
                    DisplayedObjects.Remove(SelectedObject)
                    DisplayedObjects.Add(SelectedObject)

                    LastSelectedObject = Do_
                    If Not Do_ Is lastso Then
                        RaiseEvent SelectedObjectChanged(Do_)
                    End If
                    Exit For
                End If
            Next

            ' Reached when the click hit no box.
            If LastSelectedObject Is Nothing Then
                RaiseEvent SelectedObjectChanged(Nothing)
            End If

            'Middle click
        ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
            ' Stores the start point of the pan. MouseMove turns each later position into a delta.
            GlobalOffsetOffset = New Size(e.X, e.Y)
            Me.Cursor = Cursors.NoMove2D
        End If
    End Sub
    ''' <summary>
    ''' Finishes a pin drag. A drag from an output dropped on an input makes a link, after asking to
    ''' replace a link already there; answering No abandons the drop. A drag from an input dropped
    ''' on an output makes a link with no check, since mouse-down already emptied that input.
    ''' Afterwards, all drag and pan state is reset.
    ''' </summary>
    Private Sub PBox_MouseUp(sender As Object, e As MouseEventArgs)
        'The user wanted to connect something
        If Not ConnectionPointConnecting Is Nothing Then
            For Each Do_ In DisplayedObjects
                'A connection to point beceomes an input
                If ConnectionPointConnecting.Direction = ConnectionPoint.InputOutput.Output Then
                    For Each ip In Do_.InputPoints
                        If Math.Sqrt(((Do_.Position.X + ip.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((Do_.Position.Y + ip.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then

                            'Remove existing connection if it exists
                            For Each dc In DisplayedConnections
                                ' Only the first existing link into this input is offered for
                                ' replacement. Exit For follows the removal so the list is not
                                ' enumerated after a change.
                                If dc.DestinationInput Is ip Then
                                    If MsgBox("A connection from " & dc.SourceOutput.Obj.Obj.Device.Name & " is already live. Do you want to delete it?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                        ConnectionPointConnecting = Nothing
                                        Exit Sub
                                    Else
                                        DisplayedConnections.Remove(dc)
                                        RaiseEvent DeletedConnection(dc)
                                        Exit For
                                    End If
                                End If
                            Next

                            ' The output always goes first, whichever end the drag started from.
                            Dim c As New DisplayedConnection(ConnectionPointConnecting, ip)
                            DisplayedConnections.Add(c)
                            RaiseEvent NewConnection(c)
                            Exit For
                        End If

                    Next

                    'An output becomes the source for an input
                ElseIf ConnectionPointConnecting.Direction = ConnectionPoint.InputOutput.Input Then
                    For Each op In Do_.OutputPoints
                        If Math.Sqrt(((Do_.Position.X + op.GetOffset.Width + GlobalOffset.X - e.X) ^ 2) + ((Do_.Position.Y + op.GetOffset.Height + GlobalOffset.Y - e.Y) ^ 2)) < ConnectionPointHoverRadius Then
                            Dim c As New DisplayedConnection(op, ConnectionPointConnecting)
                            DisplayedConnections.Add(c)
                            RaiseEvent NewConnection(c)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Reset happens without calling Draw; the next mouse move's Draw updates the picture.
        Me.Cursor = Cursors.Default
        SelectedObject = Nothing
        SelectedObjectOffset = Nothing
        GlobalOffsetOffset.Width = 0
        GlobalOffsetOffset.Height = 0
        ConnectionPointConnecting = Nothing
    End Sub
    ''' <summary>
    ''' Actions are checked in priority order: moving a box, then panning, then a pin drag or a
    ''' pending tooltip, then a hover change.
    ''' </summary>
    Private Sub PBox_MouseMove(sender As Object, e As MouseEventArgs)

        If SelectedObject IsNot Nothing Then
            'An object is selected, move it
            SelectedObject.Position = New Point(e.X - SelectedObjectOffset.Width, e.Y - SelectedObjectOffset.Height)
            ' Draw is called without e, so no tooltips or hover shading appear while a box is
            ' moved.
            Draw()
        ElseIf Not GlobalOffsetOffset.IsEmpty Then
            ' The change since the last move is added to the pan. Moving from (100,100) to
            ' (110,95) shifts GlobalOffset by (10,-5).
            Dim xOffset As Size = New Size(e.X - GlobalOffsetOffset.Width, e.Y - GlobalOffsetOffset.Height)
            GlobalOffsetOffset = New Size(e.X, e.Y)
            GlobalOffset += xOffset
            Draw(e)
        ElseIf Not ConnectionPointConnecting Is Nothing Or RepaintMeNextTime Then
            Draw(e)
        Else
            Dim HoveredObject As DisplayedObject = ObjectHovered(e)
            ' Otherwise redraws only when the box under the cursor changes, which avoids
            ' repainting on every pixel.
            If Not HoveredObject Is lasthoveredobject Or lastimagecontainsconnectionhover Then
                lasthoveredobject = HoveredObject
                Draw(e, HoveredObject)
            End If
        End If
    End Sub
    Private lasthoveredobject As DisplayedObject = Nothing
    Private lastimagecontainsconnectionhover As Boolean = False
    ''' <summary>
    ''' Returns the topmost box whose interior strictly contains the mouse, using screen coordinates
    ''' that include the pan.
    ''' </summary>
    Private Function ObjectHovered(e As MouseEventArgs) As DisplayedObject
        If e Is Nothing Then Return Nothing
        For x = DisplayedObjects.Count - 1 To 0 Step -1
            Dim Do_ As DisplayedObject = DisplayedObjects(x)

            If e IsNot Nothing Then
                'Obect setup
                If e.X > (Do_.Position.X + GlobalOffset.X) And e.X < (Do_.Position.X + GlobalOffset.X) + Do_.Size.Width And e.Y > (Do_.Position.Y + GlobalOffset.Y) And e.Y < (Do_.Position.Y + Do_.Size.Height + GlobalOffset.Y) Then
                    'Click on an object
                    Return Do_
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Redrawing builds a bitmap of the new panel size.
    ''' </summary>
    Private Sub DeviceConnector_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Draw()
    End Sub
    Private Sub DeviceConnector_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The selected box is the last one clicked; the dragged one is let go on mouse up.
        If e.KeyCode = Keys.Delete AndAlso LastSelectedObject IsNot Nothing Then
            DeleteObject(LastSelectedObject)
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, removes every link touching the box, raising DeletedConnection for each,
    ''' and then the box. It also clears drag and selection references so later mouse events skip
    ''' the removed box. SelectedObjectChanged is not raised. The device leaves the stored setup
    ''' only through ExportToProject, which returns displayed devices alone.
    ''' </summary>
    Public Sub DeleteObject(DisplayedObject As DisplayedObject)
        If MsgBox("Delete " & DisplayedObject.Obj.Device.Name & " and all its connections ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' Collected first so DisplayedConnections is not modified while it is being enumerated.
        Dim ToDelete As New List(Of DisplayedConnection)
        For Each Connection In DisplayedConnections
            If Connection.DestinationInput.Obj Is DisplayedObject Or Connection.SourceOutput.Obj Is DisplayedObject Then
                ToDelete.Add(Connection)
            End If
        Next
        While ToDelete.Count > 0
            DisplayedConnections.Remove(ToDelete(0))
            RaiseEvent DeletedConnection(ToDelete(0))
            ToDelete.Remove(ToDelete(0))
        End While
        DisplayedObjects.Remove(DisplayedObject)
        If SelectedObject Is DisplayedObject Then SelectedObject = Nothing
        If LastSelectedObject Is DisplayedObject Then LastSelectedObject = Nothing

        Draw()
    End Sub
End Class
