' Paints an event list as rows in one bitmap shown in a PictureBox, with a column header strip on
' top and a bottom panel of editor controls for the selected rows. Each row is an event or, when
' ShowEventActions is on, one of its actions. The column layout comes from a flat settings list
' read in triples of key, title and width. DrawList rebuilds every row position as a LocatedObject
' and repaints everything. RefreshLines repaints only the rows it is given, and is used by hover,
' clicks, edits and live engine status. The selection holds LocatedObject references, so each
' DrawList has to map it onto the new rows.
Imports DalnoVia.InterfaceSystem
Imports DalnoVia.Engine
Imports DalnoVia.Editor
Imports DalnoVia.Editor.Modifications
Imports DalnoVia.Utility

Public Class EventListViewer : Inherits Panel : Implements IInterfaceSystemComponent

    Private VScrollBar As VScrollBar
    Private PBox As PictureBox
    Private startevlist As EvtList
    ''' <summary>
    ''' Heights in pixels. heightcolumnnames is the header strip; events and actions use heightevent
    ''' and heightaction. TotalHeight, DrawList and the hit tests all rely on these same values, so
    ''' a change here must stay consistent across them.
    ''' </summary>
    Private heightcolumnnames As Integer = 21
    Private heightevent As Integer = 25
    Private heightaction As Integer = 22
    ''' <summary>
    ''' When False, RefreshLiveInterface returns at once, and DrawLine and GetBackgroundColor ignore
    ''' LastEngineUpdate, so rows show static values only.
    ''' </summary>
    Public Property IsShowingLiveInformation As Boolean = True
    ''' <summary>
    ''' Size seen by the last Me_Resize that did work, so resize notifications that keep the same
    ''' size cost nothing.
    ''' </summary>
    Private oldsize As Size = New Size()

    ''' <summary>
    ''' listcolumns, listnames and listwidths are parallel lists with one entry per column, in
    ''' settings order. After RefreshColumns, listwidths holds pixel widths.
    ''' </summary>
    Private listcolumns As List(Of String)
    Private listnames As List(Of String)
    Private listwidths As List(Of Double)
    ''' <summary>
    ''' One notch of a standard mouse wheel reports a Delta of 120, so Delta divided by this gives
    ''' the number of notches.
    ''' </summary>
    Private mousewheelheight As Integer = 120
    ''' <summary>
    ''' Cached header image, drawn over the top of the bitmap at the end of DrawList so rows
    ''' scrolled up under the header are covered.
    ''' </summary>
    Private columnheaders As Bitmap
    ''' <summary>
    ''' Replaced by a new panel with new controls on every RefreshColumns.
    ''' </summary>
    Private EditionPanel As Panel 'Panel qui servira pour l'édition multi-élément

    ''' <summary>
    ''' Every row of the current list in drawing order, including rows out of view. YOffset is
    ''' relative to the visible area with the scroll already subtracted, so the values are valid
    ''' only until the next DrawList.
    ''' </summary>
    Private DisplayedObjects As List(Of LocatedObject)
    ''' <summary>
    ''' Holds LocatedObject instances from DisplayedObjects. Contains, Remove and Is work by
    ''' reference, so entries from an older DrawList would no longer match any row.
    ''' </summary>
    Private SelectedObjects As New List(Of LocatedObject)

    ''' <summary>
    ''' Column keys, as found in the first element of each settings triple. They are matched by
    ''' Select Case in RefreshColumns, DrawLine, RefreshEditionPanel and EditionByEditorControl, and
    ''' stored in each editor control's Tag.
    ''' </summary>
    Public Structure ColumnsTypes
        Const Number As String = "number"
        Const ObjName As String = "name"
        Const Device As String = "device"
        Const Parent As String = "parent" 'non utilisé
        Const DeviceParent As String = "deviceparent" 'non utilisé
        Const PreRoll As String = "preroll"
        Const ActionType As String = "actionname"
        Const Length As String = "length"
        Const PostRoll As String = "postroll"
        Const Cues As String = "cues"
        Const LoopAmount As String = "loop"
        Const Comment As String = "comment"
        Const Unset As String = "" 'non utilisé
    End Structure

    ''' <summary>
    ''' Handlers receive the underlying events and actions, not the LocatedObject rows.
    ''' </summary>
    Public Delegate Sub SelectedObjectsChangedEventHandler(SelectedNow As List(Of Object))
    Public Event SelectedObjectsChanged As SelectedObjectsChangedEventHandler

    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = True Implements IInterfaceSystemComponent.ReceiveModificationsUpdates

    ''' <summary>
    ''' Setting the list repaints at once. With Nothing, DrawList returns without drawing.
    ''' </summary>
    Public Property StartEventList As EvtList
        Get
            Return startevlist
        End Get
        Set(value As EvtList)
            startevlist = value
            DrawList()
        End Set
    End Property

    ''' <summary>
    ''' The header and edition panel are built here through RefreshColumns, but no rows are drawn
    ''' until StartEventList is set.
    ''' </summary>
    Public Sub New()
        BackColor = Color.FromArgb(16, 16, 16)
        VScrollBar = New VScrollBar()
        Me.Controls.Add(VScrollBar)
        VScrollBar.Dock = DockStyle.Right
        ' Every scroll value change triggers a full DrawList, because row offsets depend on the
        ' scroll value.
        AddHandler VScrollBar.ValueChanged, AddressOf VScrollBar_ValueChanged

        PBox = New PictureBox()
        Me.Controls.Add(PBox)
        PBox.Dock = DockStyle.Fill
        AddHandler PBox.MouseWheel, AddressOf MouseWheelList
        AddHandler PBox.MouseClick, AddressOf PBox_MouseClick
        AddHandler PBox.MouseMove, AddressOf PBox_MouseMove
        AddHandler PBox.MouseLeave, AddressOf PBox_MouseLeave
        ' Registers this view so it receives live status and modification notifications, as its
        ' ReceiveLiveInterfaceUpdates and ReceiveModificationsUpdates properties allow.
        InterfaceSystem.InterfaceSystem.RegisterComponent(Me)

        ' This also creates EditionPanel, which AllowEdition and RefreshEditionPanel read without
        ' a null check.
        RefreshColumns()
    End Sub

    ''' <summary>
    ''' A real size change needs both steps: new column widths and header first, then rows drawn
    ''' with those widths.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Size = oldsize Then Exit Sub
        oldsize = Me.Size
        RefreshColumns()
        DrawList()
    End Sub
    ''' <summary>
    ''' Builds the header bitmap and the editor controls from My.Settings.EventListViewColumns, read
    ''' as triples (key, title, width). A width is either a pixel count or a percentage ending in
    ''' "%". The first pass totals every width as a number, percentage values included; fixed widths
    ''' are then scaled down if the total overflows. Percentage columns share whatever space the
    ''' fixed columns leave. Returns the header bitmap, of which columnheaders keeps a copy.
    ''' </summary>
    Public Function RefreshColumns() As Image
        Dim bm As New Bitmap(Me.Width, heightcolumnnames)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim penSeparator As New Pen(Color.DarkGray)
        Dim brushformsback As New SolidBrush(Me.BackColor)
        g.FillRectangle(brushformsback, 0, 0, bm.Width, bm.Height)
        Dim brushback As New SolidBrush(Color.FromArgb(64, 64, 64))
        ' Usable width excludes the scroll bar and a 5-pixel margin. For example, a 600-pixel
        ' control with a 17-pixel scroll bar gives 578.
        Dim totalspace As Integer = Me.Width - SystemInformation.VerticalScrollBarWidth - 5
        Dim w As Double = ColumnsWidthMultiplier
        Dim totalsize As Integer = 0
        ' Starting at 2 with step 3 visits only the width element of each triple.
        For col As Integer = 2 To My.Settings.EventListViewColumns.Count - 1 Step 3
            If My.Settings.EventListViewColumns(col).EndsWith("%") Then
                totalsize += CInt(Mid(My.Settings.EventListViewColumns(col), 1, My.Settings.EventListViewColumns(col).Length - 1))
            Else
                totalsize += CInt(My.Settings.EventListViewColumns(col))
            End If
        Next

        ' Shrink factor so the summed widths fit. For example, a total of 800 in 578 pixels gives
        ' w = 0.7225, while a total of 170 leaves w at ColumnsWidthMultiplier.
        If (totalsize * w > totalspace) Then w = totalspace / totalsize

        listcolumns = New List(Of String)()
        listnames = New List(Of String)()
        listwidths = New List(Of Double)()
        ' Starts at the full usable width and loses each fixed column's scaled width. What is left
        ' is the space percentage columns divide between them.
        Dim totcolpos As Integer = totalspace

        For I As Integer = 0 To My.Settings.EventListViewColumns.Count - 1
            Select Case (I Mod 3)
                Case 0
                    listcolumns.Add(My.Settings.EventListViewColumns(I))
                Case 1
                    listnames.Add(My.Settings.EventListViewColumns(I))
                Case 2
                    If My.Settings.EventListViewColumns(I).EndsWith("%") Then
                        ' A percentage is kept as a fraction, for example "25%" becomes 0.25. The
                        ' loop at the next stage multiplies it by the leftover space.
                        listwidths.Add(Mid(My.Settings.EventListViewColumns(I), 1, Len(My.Settings.EventListViewColumns(I)) - 1) / 100)
                    Else
                        ' The string width is converted implicitly and scaled by w, and the same
                        ' amount is taken out of the leftover space.
                        listwidths.Add(My.Settings.EventListViewColumns(I) * w)
                        totcolpos -= CInt(My.Settings.EventListViewColumns(I)) * w
                    End If
            End Select
        Next

        ' The old panel and its controls are dropped so the new controls match the current columns
        ' and widths.
        If (EditionPanel IsNot Nothing) Then
            Me.Controls.Remove(EditionPanel)
        End If
        EditionPanel = New Panel() With {
            .Size = New Size(100, 30)
        }
        Me.Controls.Add(EditionPanel)
        EditionPanel.Dock = DockStyle.Bottom

        Dim BrushEdition As New SolidBrush(Color.White)
        Dim penEditionSeparator As New Pen(Color.FromArgb(96, 96, 96))
        Dim PosEdition As Integer = 0
        For i As Integer = 0 To listcolumns.Count - 1
            ' A width of at most 1 is read as a fraction of the leftover space. For example, 0.25
            ' of 378 leftover pixels gives 94.5.
            If listwidths(i) <= 1 Then listwidths(i) *= totcolpos
            ' Each fill runs from the column start to the bitmap's right edge, so later columns
            ' paint over the rest and the last one reaches the edge.
            g.FillRectangle(brushback, PosEdition, 0, bm.Width, heightcolumnnames)
            g.DrawString(listnames(i), EventFont, BrushEdition, New PointF(PosEdition + 3, 0))
            If (i > 0) Then
                g.DrawLine(penEditionSeparator, PosEdition, 0, PosEdition, heightcolumnnames - 1)
            End If
            ' Late-bound Object so each branch can set properties of its own control type. Every
            ' editable control routes its change or click to EditionByEditorControl, which
            ' dispatches on Tag.
            Dim C As Object
            Select Case listcolumns(i)
                Case ColumnsTypes.Number
                    ' Index 1 is the neutral position. EditionByEditorControl treats 0 as move up
                    ' and 2 as move down, then sets the index back to 1.
                    C = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    C.Items.add("▲")
                    C.Items.add("▬")
                    C.Items.add("▼")
                    C.SelectedIndex = 1
                    AddHandler DirectCast(C, ComboBox).SelectedIndexChanged, AddressOf EditionByEditorControl
                Case ColumnsTypes.ObjName
                    C = New TextBox()
                    AddHandler DirectCast(C, TextBox).TextChanged, AddressOf EditionByEditorControl
                Case ColumnsTypes.Device
                    C = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    AddHandler DirectCast(C, ComboBox).SelectedIndexChanged, AddressOf EditionByEditorControl
                Case ColumnsTypes.PreRoll, ColumnsTypes.Length, ColumnsTypes.PostRoll
                    ' The mask matches the text of Utils.GetTimeAsString(..., True) as used by
                    ' RefreshEditionPanel. Edits are read back through Utils.CleanMaskedTextBox
                    ' and Utils.GetTimeAsInteger.
                    C = New MaskedTextBox() With {.Mask = "00:00:00:00:000"}
                    AddHandler DirectCast(C, MaskedTextBox).TextChanged, AddressOf EditionByEditorControl
                Case ColumnsTypes.ActionType
                    C = New Button() With {.Text = "Actions", .FlatStyle = FlatStyle.Flat}
                    C.FlatAppearance.BorderSize = 0
                    AddHandler DirectCast(C, Button).Click, AddressOf EditionByEditorControl
                Case ColumnsTypes.Cues
                    C = New Button() With {.Text = "Cues"}
                    C.FlatStyle = FlatStyle.Flat
                    C.FlatAppearance.BorderSize = 0
                    AddHandler DirectCast(C, Button).Click, AddressOf EditionByEditorControl
                Case ColumnsTypes.LoopAmount
                    ' The item index encodes the loop value: 0 is the infinite entry, 1 is "Once",
                    ' and from 2 to 20 the index equals the loop count.
                    C = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    C.Items.Add("∞ Loops")
                    C.Items.Add("Once")
                    For o As Integer = 2 To 20
                        C.Items.Add(o & " Loops")
                    Next
                    C.SelectedIndex = 1
                    AddHandler DirectCast(C, ComboBox).SelectedIndexChanged, AddressOf EditionByEditorControl
                Case ColumnsTypes.Comment
                    C = New TextBox()
                    AddHandler DirectCast(C, TextBox).TextChanged, AddressOf EditionByEditorControl
                ' Keys without an editor, such as parent, get a disabled text box with no handler.
                Case Else
                    C = New TextBox()
                    C.Enabled = False
            End Select
            C.Font = EventFont
            ' The column key carried in Tag is what RefreshEditionPanel and EditionByEditorControl
            ' switch on.
            C.Tag = listcolumns(i)
            EditionPanel.Controls.Add(C)
            C.Margin = New Padding(0)
            C.Padding = New Padding(0)
            C.BackColor = Color.White
            C.Location = New Point(PosEdition, 3)
            ' Buttons get 27 pixels of height and other controls 23. The control's width equals
            ' the column width, so the controls line up under the header cells.
            C.Size = IIf(TypeOf C Is Button, New Size(listwidths(i), 27), New Size(listwidths(i), 23))
            PosEdition += listwidths(i)
        Next

        ' A copy is kept so the cached header does not share the returned bitmap.
        columnheaders = bm.Clone
        ' Fills the new controls with the current selection and sets their enabled state.
        RefreshEditionPanel()
        Return bm
    End Function
    ''' <summary>
    ''' Full redraw. It allocates a new bitmap the size of the control, sizes the scroll bar,
    ''' recreates every LocatedObject with its offset, maps the selection onto the new rows, paints
    ''' all rows through RefreshLines and stamps the header on top. It is called on list change,
    ''' resize, scroll, structural modifications and SelectAll.
    ''' </summary>
    Public Sub DrawList()
        If StartEventList Is Nothing Then Return
        ' A new bitmap each time, with GlobalGfx pointed at it, so that RefreshLines writes into
        ' the image now shown.
        PBox.Image = New Bitmap(Me.Width, Me.Height)
        GlobalGfx = Graphics.FromImage(PBox.Image)
        DisplayedObjects = New List(Of LocatedObject)()

        Dim ListHeight As Integer = TotalHeight()
        ' How far the list extends past the view, plus slack of three event rows and 75 pixels.
        ' For example, a 1000-pixel list in a 400-pixel control gives 1000 - 400 - 21 + 75 + 75 =
        ' 729, so Maximum is 1129 and LargeChange is 379.
        Dim OverEnd As Integer = ListHeight - Me.Height - heightcolumnnames + 3 * heightevent + 75
        If OverEnd > 0 Then
            ' The clamp below can change Value. That raises ValueChanged and runs DrawList again
            ' from inside this call.
            VScrollBar.Maximum = OverEnd + Me.Height
            VScrollBar.Enabled = True
            VScrollBar.LargeChange = Me.Height - heightcolumnnames

            'we avoid the scrollbar being out of the box if we remove text
            VScrollBar.Value = Math.Min(VScrollBar.Value, VScrollBar.Maximum - Me.Height)
        Else
            VScrollBar.Maximum = 0
            VScrollBar.Enabled = False
        End If

        Dim I As Integer = 0 'this is a working index for lists (could be an action index or an event index)
        ' Rows start at 25 when scrolled to the top, just under the 21-pixel header. The scroll
        ' value moves every row up by that many pixels.
        Dim YPos As Integer = 25 - VScrollBar.Value
        Dim brushtext As New SolidBrush(Color.White)
        ' The selection is rebuilt by object reference against the new rows. Objects no longer in
        ' the list drop out, and kept ones point at the fresh LocatedObject instances that later
        ' Is comparisons need. A changed selection is reported.
        Dim NewSelectedObjectsList As New List(Of LocatedObject) 'Corrige le fait que les objets puissent disparaitre de la liste si la resource est retirée

        ' Rows are laid out as each event followed by its actions when ShowEventActions is on,
        ' with the same heights TotalHeight sums, so scroll range and layout agree.
        For Each ev In StartEventList.Events
            'Draw event
            Dim ThisEvLO As New LocatedObject(ev, YPos, heightevent)
            DisplayedObjects.Add(ThisEvLO)
            For Each sel In SelectedObjects
                If (sel.Obj Is ev) Then
                    NewSelectedObjectsList.Add(ThisEvLO)
                    Exit For
                End If
            Next
            YPos += heightevent

            If My.Settings.ShowEventActions Then
                For Each a In ev.Actions
                    Dim ThisActLO As New LocatedObject(a, YPos, heightaction)
                    DisplayedObjects.Add(ThisActLO)
                    For Each sel In SelectedObjects
                        If (sel.Obj Is a) Then
                            NewSelectedObjectsList.Add(ThisActLO)
                            Exit For
                        End If
                    Next
                    YPos += heightaction
                Next
            End If

        Next
        ' Each new row matches at most one old selection entry, so the new list is a subset of the
        ' old one. A different count therefore means some selected object is no longer displayed.
        Dim SelectionChanged As Boolean = NewSelectedObjectsList.Count <> SelectedObjects.Count
        SelectedObjects = NewSelectedObjectsList
        ' Every row goes through RefreshLines. If a drawing pass is already running, they are
        ' queued instead of drawn.
        RefreshLines(DisplayedObjects)
        ' Drawn last so rows partly above the header line are hidden under it.
        GlobalGfx.DrawImage(columnheaders, 0, 0)
        PBox.Refresh()
        If SelectionChanged Then RaiseEvent SelectedObjectsChanged(GetSelectedObjects)
    End Sub
    ''' <summary>
    ''' Graphics on the current PBox.Image, shared by every drawing method. DrawList replaces it
    ''' along with the bitmap.
    ''' </summary>
    Private GlobalGfx As Graphics
    ''' <summary>
    ''' DrawerBusy guards against a nested RefreshLines. NextDrawerList collects the rows that
    ''' arrived meanwhile.
    ''' </summary>
    Private DrawerBusy As Boolean = False
    Private NextDrawerList As List(Of LocatedObject)
    ''' <summary>
    ''' Repaints only the given rows onto the current bitmap, then refreshes the PictureBox. When
    ''' called during another pass, the rows are parked in NextDrawerList and are drawn as part of
    ''' the next call that gets through.
    ''' </summary>
    Public Sub RefreshLines(Lines As List(Of LocatedObject))
        'Mets juste à jour les lignes spécifiées.
        If (DrawerBusy) Then
            If (NextDrawerList Is Nothing) Then NextDrawerList = Lines Else NextDrawerList.AddRange(Lines)
            Exit Sub
        End If
        DrawerBusy = True
        If NextDrawerList IsNot Nothing Then
            ' Queued rows are appended to the caller's list, which this call changes.
            Lines.AddRange(NextDrawerList)
            NextDrawerList = Nothing
        End If

        ' Before the first DrawList there is no image, and an empty request needs no refresh. The
        ' busy flag is released on this exit too.
        If Lines.Count = 0 OrElse PBox.Image Is Nothing Then
            DrawerBusy = False
            Exit Sub
        End If

        If GlobalGfx Is Nothing Then
            GlobalGfx = Graphics.FromImage(PBox.Image)
        End If

        For Each LO In Lines
            DrawLine(LO)
        Next

        PBox.Refresh()
        DrawerBusy = False
    End Sub

    ''' <summary>
    ''' Paints one row cell by cell, from left to right, following listcolumns and listwidths. Live
    ''' state from LastEngineUpdate adds a play marker and progress bars. A hovered row gets
    ''' end-of-line icons, and a selected row gets a green frame.
    ''' </summary>
    Public Sub DrawLine(LocatedObject As LocatedObject)
        Dim Obj As Object = LocatedObject.Obj
        Dim YPos As Integer = LocatedObject.YOffset
        ' Skips rows out of view. The upper bound is 21 - 25 - 10 = -14, so rows partly hidden
        ' under the header are still drawn.
        If YPos <= heightcolumnnames - heightevent - 10 Or YPos > Me.Height Then Exit Sub
        Dim Hovered As Boolean = LastHoveredObject Is LocatedObject
        Dim backgroundcolor As Color = GetBackgroundColor(LocatedObject, Hovered)
        Dim PlayingInstance As Object = Nothing

        ' Looks for the playing instance of this row: the event instance itself, or the action
        ' instance among an event's ActionsInstances. The search stops at the first match.
        If IsShowingLiveInformation AndAlso LastEngineUpdate IsNot Nothing Then
            For Each ev In LastEngineUpdate.EventsPlaying
                If ev.Evt Is LocatedObject.Obj Then PlayingInstance = ev
                If TypeOf LocatedObject.Obj IsNot Evt Then
                    For Each act In ev.ActionsInstances
                        If act.Action Is LocatedObject.Obj Then
                            PlayingInstance = act
                            Exit For
                        End If
                    Next
                End If
                If PlayingInstance IsNot Nothing Then Exit For
            Next
        End If

        Dim brushprogress As New SolidBrush(Color.Green)
        Dim brushtext As SolidBrush
        Dim brushdimmed As SolidBrush
        If TypeOf LocatedObject.Obj Is Evt Then
            brushtext = New SolidBrush(LocatedObject.Obj.Color)
            ' The dimmed brush halves each channel of the event color. For example, (200, 100, 50)
            ' becomes (100, 50, 25). It is used for zero or empty values.
            brushdimmed = New SolidBrush(Color.FromArgb(Math.Max(0, LocatedObject.Obj.Color.R / 2), Math.Max(0, LocatedObject.Obj.Color.G / 2), Math.Max(0, LocatedObject.Obj.Color.B / 2)))
        Else
            ' Action rows take their text color from the parent event.
            brushtext = New SolidBrush(LocatedObject.Obj.Parent.Color)
            brushdimmed = New SolidBrush(Color.FromArgb(Math.Max(0, LocatedObject.Obj.Parent.Color.R / 2), Math.Max(0, LocatedObject.Obj.Parent.Color.G / 2), Math.Max(0, LocatedObject.Obj.Parent.Color.B / 2)))
        End If
        Dim brushback As New SolidBrush(backgroundcolor)
        Dim LineHeight As Double = IIf(TypeOf Obj Is Evt, heightevent, heightaction)
        ' Cells sit 3 pixels below the row's YOffset, and text sits 2 more below that.
        YPos += 3
        Dim I As Integer = 0
        Dim LineWidth As Integer = Me.Width - SystemInformation.VerticalScrollBarWidth - 5
        Dim XPos As Integer = 0

        For col As Integer = 0 To listcolumns.Count - 1
            If listcolumns.Count - 1 = col Then
                ' The last column is filled to the control's right edge whatever its width, so no
                ' gap remains after it.
                GlobalGfx.FillRectangle(brushback, New Rectangle(XPos, YPos, Me.Width - XPos, LineHeight))
            Else
                GlobalGfx.FillRectangle(brushback, New Rectangle(XPos, YPos, listwidths(col), LineHeight))
            End If
            Dim TextX As Integer = XPos + 3
            Dim TextY As Integer = YPos + 2
            Select Case listcolumns(col)
                Case ColumnsTypes.Number
                    ' A green triangle marks a playing row. Its depth is 0.866 times the height,
                    ' so the triangle is equilateral; at height 25 it is about 21 pixels wide.
                    If PlayingInstance IsNot Nothing AndAlso PlayingInstance.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.Playing Then
                        GlobalGfx.FillPolygon(brushprogress, New Point() {New Point(TextX, YPos), New Point(TextX, YPos + LineHeight), New Point(TextX + LineHeight * 0.866, YPos + LineHeight / 2)})
                    End If
                    If TypeOf Obj Is Evt Then
                        ' Shows the 1-based position within the owning list. Action numbers are
                        ' indented further than event numbers.
                        GlobalGfx.DrawString(Obj.List.Events.IndexOf(Obj) + 1, EventFont, brushtext, New PointF(TextX + 10, TextY))
                    Else
                        GlobalGfx.DrawString(Obj.Parent.Actions.IndexOf(Obj) + 1, ActionFont, brushtext, New PointF(TextX + 15, TextY))
                    End If
                Case ColumnsTypes.ObjName
                    GlobalGfx.DrawString(Obj.Name, IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                Case ColumnsTypes.Device
                    ' Reflection limits this column to actions whose type declares a Device
                    ' property. Events and other actions leave it blank.
                    If TypeOf Obj IsNot Evt AndAlso Obj.GetType.GetProperty("Device") IsNot Nothing Then
                        If Obj.Device IsNot Nothing Then GlobalGfx.DrawString(Obj.Device.Name, ActionFont, brushtext, New PointF(TextX, TextY))
                    End If
                Case ColumnsTypes.PreRoll
                    If PlayingInstance IsNot Nothing AndAlso PlayingInstance.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.InPreRoll Then
                        ' The bar covers the elapsed fraction of the column. For example, 0.4 of a
                        ' 120-pixel column gives 48 pixels. The text shows the time elapsed in
                        ' this step.
                        GlobalGfx.FillRectangle(brushprogress, New Rectangle(XPos, YPos, PlayingInstance.PercentageOfStatusStep(LastEngineUpdate.TimeOfReport) * listwidths(col), LineHeight))
                        GlobalGfx.DrawString(Utils.GetTimeAsString(PlayingInstance.ProgressOfStatusStep(LastEngineUpdate.TimeOfReport), False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                    Else
                        ' A zero value is drawn with the dimmed brush.
                        If Obj.PreRoll = 0 Then
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.PreRoll, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushdimmed, New PointF(TextX, TextY))
                        Else
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.PreRoll, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                        End If
                    End If
                Case ColumnsTypes.ActionType
                    If TypeOf Obj Is Evt Then
                        GlobalGfx.DrawString(CStr(Obj.Actions.Count) & " Actions", EventFont, brushdimmed, New PointF(TextX, TextY))
                    Else
                        ' Shows the last segment of the action's runtime type name, for example
                        ' "Play" for a type named ...Actions.Play.
                        GlobalGfx.DrawString(Obj.GetType.ToString.Split("."c).Last, ActionFont, brushdimmed, New PointF(TextX, TextY))
                    End If
                Case ColumnsTypes.Length
                    If PlayingInstance IsNot Nothing AndAlso PlayingInstance.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.Playing Then
                        GlobalGfx.FillRectangle(brushprogress, New Rectangle(XPos, YPos, PlayingInstance.PercentageOfStatusStep(LastEngineUpdate.TimeOfReport) * listwidths(col), LineHeight))
                        GlobalGfx.DrawString(Utils.GetTimeAsString(PlayingInstance.ProgressOfStatusStep(LastEngineUpdate.TimeOfReport), False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                    Else
                        If Obj.Length = 0 Then
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.Length, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushdimmed, New PointF(TextX, TextY))
                        Else
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.Length, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                        End If
                    End If
                Case ColumnsTypes.PostRoll
                    If PlayingInstance IsNot Nothing AndAlso PlayingInstance.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.InPostRoll Then
                        GlobalGfx.FillRectangle(brushprogress, New Rectangle(XPos, YPos, PlayingInstance.PercentageOfStatusStep(LastEngineUpdate.TimeOfReport) * listwidths(col), LineHeight))
                        GlobalGfx.DrawString(Utils.GetTimeAsString(PlayingInstance.ProgressOfStatusStep(LastEngineUpdate.TimeOfReport), False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                    Else
                        If Obj.PostRoll = 0 Then
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.PostRoll, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushdimmed, New PointF(TextX, TextY))
                        Else
                            GlobalGfx.DrawString(Utils.GetTimeAsString(Obj.PostRoll, False), IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                        End If
                    End If
                Case ColumnsTypes.Cues
                    If Obj.Cues.Count = 0 Then
                        GlobalGfx.DrawString(CStr(Obj.Cues.Count) & " Cues", IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushdimmed, New PointF(TextX, TextY))
                    Else
                        GlobalGfx.DrawString(CStr(Obj.Cues.Count) & " Cues", IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                    End If
                Case ColumnsTypes.LoopAmount
                    ' Only events show a loop value: 0 is "Once", -1 is infinite, and any other
                    ' value n is "n Loops". Action cells stay empty.
                    If TypeOf Obj Is Evt Then
                        If Obj.LoopEvent = 0 Then
                            GlobalGfx.DrawString("Once", IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushdimmed, New PointF(TextX, TextY))
                        ElseIf Obj.LoopEvent = -1 Then
                            GlobalGfx.DrawString("∞ Loops", IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                        Else
                            GlobalGfx.DrawString(CStr(Obj.LoopEvent) & " Loops", IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
                        End If
                    End If
                Case ColumnsTypes.Comment
                    GlobalGfx.DrawString(Obj.Comment, IIf(TypeOf Obj Is Evt, EventFont, ActionFont), brushtext, New PointF(TextX, TextY))
            End Select
            XPos += listwidths(col)
        Next

        ' Icons are placed right to left using XPosOfIcon, the same positions the click hit test
        ' uses.
        If Hovered Then
            Dim Icons() As Image = GetEndLineIcons(Obj)
            For ic As Integer = Icons.Length - 1 To 0 Step -1
                GlobalGfx.DrawImage(Icons(ic), New Rectangle(XPosOfIcon(ic, LocatedObject), YPos, LineHeight, LineHeight))
            Next
        End If
        If IsSelected(Obj) Then GlobalGfx.DrawRectangle(New Pen(Color.Green), New Rectangle(1, YPos + 1, LineWidth - 3, LineHeight - 3))
    End Sub

    ''' <summary>
    ''' Starts from a base color: PlayColor if the row's event or action instance is Playing,
    ''' PlayWaitColor for any other listed instance, and (32,32,32) otherwise. It then adds 16 for
    ''' hover, plus or minus 8 for zebra striping within the row's own list, and plus or minus 8 by
    ''' event index; actions use their parent's index. Each channel is clamped to 0..255. Example
    ''' without live data: an event at index 2, hovered, with zebra on gives 32+16+8+8 = 64 per
    ''' channel; index 1 without hover gives 32-8-8 = 16.
    ''' </summary>
    Private Function GetBackgroundColor(Obj As LocatedObject, Highlight As Boolean) As Color
        Dim highlight1 As Byte = IIf(Highlight, 16, 0)
        Dim highlight2 As SByte = 0
        Dim basecolor As Color
        Dim ToCompare As Object

        If (LastEngineUpdate IsNot Nothing) And IsShowingLiveInformation Then
            For Each ev In LastEngineUpdate.EventsPlaying
                If Obj.Obj Is ev.Evt Then
                    If ev.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.Playing Then
                        basecolor = My.Settings.PlayColor
                    Else
                        basecolor = My.Settings.PlayWaitColor
                    End If
                End If
                If (TypeOf (Obj.Obj) IsNot Evt) Then
                    For Each act In ev.ActionsInstances
                        If Obj.Obj Is act.Action Then
                            If act.Status(LastEngineUpdate.TimeOfReport) = EventPlayingInstance.StatusOfPlaying.Playing Then
                                basecolor = My.Settings.PlayColor
                            Else
                                basecolor = My.Settings.PlayWaitColor
                            End If
                        End If
                    Next
                End If
            Next

        End If
        ' A Color left unassigned is empty, which means no live instance matched.
        If basecolor.IsEmpty Then basecolor = Color.FromArgb(32, 32, 32)


        Dim Index1 As Integer = 0
        If (TypeOf Obj.Obj Is Evt) Then
            ToCompare = Obj.Obj.List.Events
            If ToCompare.indexOf(Obj.Obj) Mod 2 = 0 Then Index1 = 8 Else Index1 = -8
        Else
            ToCompare = Obj.Obj.Parent.Actions
            ' Actions take the band of their parent event, so an event and its actions share one
            ' shade before zebra striping.
            If Obj.Obj.Parent.List.Events.IndexOf(Obj.Obj.Parent) Mod 2 = 0 Then Index1 = 8 Else Index1 = -8
        End If

        If My.Settings.ZebraList Then
            If ToCompare.IndexOf(Obj.Obj) Mod 2 = 0 Then highlight2 = 8 Else highlight2 = -8
        End If

        Dim newcolor As Color = Color.FromArgb(Math.Max(0, Math.Min(255, basecolor.R + highlight1 + highlight2 + Index1)),
                                               Math.Max(0, Math.Min(255, basecolor.G + highlight1 + highlight2 + Index1)),
                                               Math.Max(0, Math.Min(255, basecolor.B + highlight1 + highlight2 + Index1)))

        Return newcolor
    End Function
    ''' <summary>
    ''' Hover state taken from LastHoveredObject.
    ''' </summary>
    Private Function GetBackgroundColor(Obj As LocatedObject) As Color
        Return GetBackgroundColor(Obj, Obj Is LastHoveredObject)
    End Function
    ''' <summary>
    ''' Only events get icons. Edit mode gives four (preload, play, stop, editor) and Live mode
    ''' three; other cases get an empty array. The array order defines the IconNumber that IconClick
    ''' receives.
    ''' </summary>
    Private Function GetEndLineIcons(Highlighted As Object) As Image()
        If InterfaceSystem.InterfaceSystem.Mode = InterfaceSystem.InterfaceSystem.InterfaceMode.Edit Then
            Select Case Highlighted.GetType
                Case GetType(Evt)
                    Return New Image() {My.Resources.evlvpreload, My.Resources.evlvplay, My.Resources.evlvstop, My.Resources.evlvopeneditor}
            End Select
        ElseIf InterfaceSystem.InterfaceSystem.Mode = InterfaceSystem.InterfaceSystem.InterfaceMode.Live Then
            Select Case Highlighted.GetType
                Case GetType(Evt)
                    Return New Image() {My.Resources.evlvpreload, My.Resources.evlvplay, My.Resources.evlvstop}
            End Select
        End If
        Return {}
    End Function
    ''' <summary>
    ''' IconNumber is the icon's position in the GetEndLineIcons array.
    ''' </summary>
    Private Sub IconClick(Highlighted As Object, IconNumber As Integer)
        ' Preload, play and stop work in both modes; the editor icon exists in Edit mode only.
        Select Case Highlighted.GetType
            Case GetType(Evt)
                If IconNumber = 0 Then
                    Engine.Engine.Preload(Highlighted)
                ElseIf IconNumber = 1 Then
                    Engine.Engine.Play(Highlighted, False, Nothing)
                ElseIf IconNumber = 2 Then
                    StopEvent(Highlighted)
                ElseIf IconNumber = 3 AndAlso InterfaceSystem.InterfaceSystem.Mode = InterfaceSystem.InterfaceSystem.InterfaceMode.Edit Then
                    InterfaceSystem.InterfaceSystem.OpenEditor(Highlighted, "")
                End If
        End Select
    End Sub

    ''' <summary>Ends the event's loop, what its plays still have queued and its playing instances: their actions' PlayEnd, then Evt.PlayEnd.</summary>
    Friend Sub StopEvent(ev As Evt)
        Dim instances As List(Of EventPlayingInstance)
        ' The playing instances are copied under the engine's queue lock. The PlayEnd calls below
        ' then run outside the lock.
        SyncLock Engine.Engine.QueuesLock
            instances = Engine.Engine.PlayingEvents.Where(Function(i) i.Evt Is ev).ToList
        End SyncLock
        ' ToList copies the matching loopers before Terminate runs on each one.
        Engine.Engine.EventLoopers.Where(Function(l) l.EvtToLoop Is ev).ToList.ForEach(Sub(l) l.Terminate())
        Engine.Engine.ForgetQueued(ev)
        For Each instance In instances
            ' For each instance, every action's PlayEnd runs before the event's PlayEnd. With two
            ' instances, each action's PlayEnd runs twice.
            For Each act In ev.Actions
                act.PlayEnd()
            Next
            ev.PlayEnd(instance)
        Next
    End Sub
    ''' <summary>
    ''' Icons are right-aligned against the scroll bar margin, and each icon from IconIndex to the
    ''' end reserves 20 plus LineHeight pixels. With x = 578, four icons and a 25-pixel row, icon 3
    ''' sits at 533 and icon 0 at 398.
    ''' </summary>
    Private Function XPosOfIcon(IconIndex As Integer, highlightedobject As LocatedObject, Optional IconList() As Image = Nothing) As Integer
        If (IconList Is Nothing) Then IconList = GetEndLineIcons(highlightedobject.Obj)
        Dim x As Integer = Me.Width - SystemInformation.VerticalScrollBarWidth - 5
        For i As Integer = IconList.Length - 1 To IconIndex Step -1
            x -= 20 + highlightedobject.LineHeight
        Next
        Return x
    End Function

    ''' <summary>
    ''' Derived from BackColor, so setting BackColor to another value also changes the fonts.
    ''' </summary>
    Public Property IsAMainListView As Boolean
        Get
            Return BackColor = Color.FromArgb(16, 16, 16)
        End Get
        Set(value As Boolean)
            If value Then
                BackColor = Color.FromArgb(16, 16, 16)
            Else
                BackColor = Color.FromArgb(48, 48, 48)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Scales the fixed column widths. It takes effect when RefreshColumns next runs.
    ''' </summary>
    Public Property ColumnsWidthMultiplier As Double = 1
    ''' <summary>
    ''' A new Font object is returned on each read.
    ''' </summary>
    Public ReadOnly Property EventFont As Font
        Get
            If IsAMainListView Then
                Return New Font("Segoe UI", 11.25)
            Else
                Return New Font("Segoe UI", 8.25)
            End If
        End Get
    End Property
    Public ReadOnly Property ActionFont As Font
        Get
            If IsAMainListView Then
                Return New Font("Segoe UI", 10.5)
            Else
                Return New Font("Segoe UI", 8.25)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes the visibility of the current EditionPanel, which RefreshColumns replaces
    ''' with a new panel.
    ''' </summary>
    Public Property AllowEdition As Boolean
        Get
            Return EditionPanel.Visible
        End Get
        Set(value As Boolean)
            EditionPanel.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' When False, every row click replaces the selection with that row.
    ''' </summary>
    Public Property MultiSelect As Boolean = True

    ''' <summary>
    ''' A new list of the underlying objects, in selection order.
    ''' </summary>
    Public Function GetSelectedObjects() As List(Of Object)
        If SelectedObjects.Count = 0 Then Return New List(Of Object)
        Dim objto As New List(Of Object)
        For Each L In SelectedObjects
            objto.Add(L.Obj)
        Next
        Return objto
    End Function
    ''' <summary>
    ''' Compares by reference against the underlying objects, not the LocatedObject rows.
    ''' </summary>
    Public Function IsSelected(obj As Object) As Boolean
        Dim isselec As Boolean = False
        For Each L In SelectedObjects
            If L.Obj Is obj Then
                isselec = True
                Exit For
            End If
        Next
        Return isselec
    End Function


    Private Sub VScrollBar_ValueChanged(sender As Object, e As EventArgs)
        DrawList()
    End Sub
    ''' <summary>
    ''' Sum of the row heights. For example, three events with 2, 0 and 4 actions and
    ''' ShowEventActions on give 3*25 + 6*22 = 207. No return type is declared, so the value comes
    ''' back as Object.
    ''' </summary>
    Public Function TotalHeight()
        'This function also retrieves the needed height of the total list
        Dim RetrievedValue As Integer = 0
        For Each ev In StartEventList.Events
            RetrievedValue += heightevent
            If (My.Settings.ShowEventActions) Then
                RetrievedValue += ev.Actions.Count * heightaction
            End If
        Next
        Return RetrievedValue
    End Function
    ''' <summary>
    ''' Each notch scrolls 25 pixels times the setting. For example, one notch down (Delta -120)
    ''' with a setting of 3 moves Value down the list by 75. The result is clamped between 0 and
    ''' Maximum - Height.
    ''' </summary>
    Public Sub MouseWheelList(sender As Object, e As MouseEventArgs)
        If VScrollBar.Enabled Then
            Dim mod1 As Integer = e.Delta / mousewheelheight * 25 * My.Settings.EventListViewMouseWheelScrollSize
            VScrollBar.Value = Math.Min(VScrollBar.Maximum - Me.Height, Math.Max(0, -mod1 + VScrollBar.Value))
        End If

    End Sub
    ''' <summary>
    ''' Finds the row under the click by Y. Within that row, an icon hit runs IconClick and leaves
    ''' the selection alone. Otherwise the selection changes by modifier key: Ctrl toggles, Shift
    ''' adds a range, and a plain click selects only that row. A click on no row clears the
    ''' selection. Only the rows that change are repainted.
    ''' </summary>
    Public Sub PBox_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Y < heightcolumnnames Then Exit Sub 'Dans le cas où l'utilisateur clique sur le haut alors qu'un élément sur la première ligne apparait.
        Dim ChangedRows As New List(Of LocatedObject) 'Seules les lignes qui ont besoin d'un re-dessin.

        ' Set to True when a row is hit. If it is still False after the loop, the click was on
        ' empty space.
        Dim NoSelectedObjectFound As Boolean = False

        For Each L In DisplayedObjects
            ' Skips rows whose top is at or above the header line or below the control.
            If L.YOffset <= heightcolumnnames Or L.YOffset > Me.Height Then Continue For
            If L.YOffset < e.Y And L.YOffset + L.LineHeight > e.Y Then
                NoSelectedObjectFound = True
                Dim Icons() As Image = GetEndLineIcons(L.Obj)
                For IcoNum As Integer = Icons.Length To 0 Step -1
                    Dim XPosicon As Integer = XPosOfIcon(IcoNum, L)
                    If e.X > XPosicon And e.X < XPosicon + L.LineHeight Then
                        IconClick(L.Obj, IcoNum)
                        Exit Sub
                    End If
                Next

                If (MultiSelect) Then
                    ' Ctrl toggles the clicked row without touching the other rows.
                    If My.Computer.Keyboard.CtrlKeyDown() Then
                        If SelectedObjects.Contains(L) Then
                            SelectedObjects.Remove(L)
                        Else
                            SelectedObjects.Add(L)
                        End If
                    ElseIf My.Computer.Keyboard.ShiftKeyDown() And SelectedObjects.Count > 0 AndAlso Not L Is SelectedObjects.Last Then 'Le sheft ne fonctionne qu'avec un Objet défini pour la selection.
                        ' The range runs through DisplayedObjects from the last selected row to
                        ' the clicked one, in either direction. Rows already selected are left
                        ' alone, so only new rows are repainted.
                        Dim ObjFirst As LocatedObject = SelectedObjects.Last
                        If (DisplayedObjects.IndexOf(ObjFirst) < DisplayedObjects.IndexOf(L)) Then
                            For LTOA As Integer = DisplayedObjects.IndexOf(ObjFirst) To DisplayedObjects.IndexOf(L)
                                If Not SelectedObjects.Contains(DisplayedObjects(LTOA)) Then
                                    SelectedObjects.Add(DisplayedObjects(LTOA))
                                    ChangedRows.Add(DisplayedObjects(LTOA))
                                End If
                            Next
                        Else
                            For LTOA As Integer = DisplayedObjects.IndexOf(L) To DisplayedObjects.IndexOf(ObjFirst)
                                If Not SelectedObjects.Contains(DisplayedObjects(LTOA)) Then
                                    SelectedObjects.Add(DisplayedObjects(LTOA))
                                    ChangedRows.Add(DisplayedObjects(LTOA))
                                End If
                            Next
                        End If
                    Else
                        ' A plain click clears everything, marks the old rows for repaint, then
                        ' selects the clicked row.
                        For i As Integer = SelectedObjects.Count - 1 To 0 Step -1
                            Dim ObjToRemove As LocatedObject = SelectedObjects(i)
                            SelectedObjects.Remove(ObjToRemove)
                            ChangedRows.Add(ObjToRemove)
                        Next
                        SelectedObjects.Add(L)
                    End If
                Else
                    For i As Integer = SelectedObjects.Count - 1 To 0 Step -1
                        Dim ObjToRemove As LocatedObject = SelectedObjects(i)
                        SelectedObjects.Remove(ObjToRemove)
                        ChangedRows.Add(ObjToRemove)
                    Next
                    SelectedObjects.Add(L)
                End If

                ' Raised once for each row hit, with the updated selection.
                RaiseEvent SelectedObjectsChanged(GetSelectedObjects)
                ChangedRows.Add(L)
            End If
        Next
        ' The change event is raised once for each removed row, so handlers see the list shrink
        ' step by step, ending empty.
        If Not NoSelectedObjectFound Then
            'le user a cliqué dans la box en dehors de toute ligne, donc on dé-sélectionnne tout
            For i As Integer = SelectedObjects.Count - 1 To 0 Step -1
                Dim ObjToRemove As LocatedObject = SelectedObjects(i)
                SelectedObjects.RemoveAt(i)
                ChangedRows.Add(ObjToRemove)
                RaiseEvent SelectedObjectsChanged(GetSelectedObjects)
            Next
        End If
        ' Keeps hover tracking in step with the pointer position at the click.
        OldMousePoint = e.Location
        RefreshLines(ChangedRows)
        ' Updates the editor controls to the new selection.
        RefreshEditionPanel()
    End Sub
    Private OldMousePoint As Point
    Private LastHoveredObject As LocatedObject
    ''' <summary>
    ''' Tracks hover by comparing the previous and current pointer Y against each visible row. At
    ''' most one row transition is handled per move, repainting the row left or the row entered
    ''' together with the one hovered before.
    ''' </summary>
    Public Sub PBox_MouseMove(sender As Object, e As MouseEventArgs)
        If e.Y < heightcolumnnames Then Exit Sub 'Dans le cas où l'utilisateur clique sur le haut alors qu'un élément sur la première ligne apparait.

        Dim ChangedRows As New List(Of LocatedObject) 'Seules les lignes qui ont besoin d'un re-dessin.

        For Each L As LocatedObject In DisplayedObjects
            If L.YOffset <= heightcolumnnames Or L.YOffset > Me.Height Then Continue For
            If (L.YOffset < OldMousePoint.Y) And (L.YOffset + L.LineHeight > OldMousePoint.Y) And Not ((L.YOffset < e.Y) And (L.YOffset + L.LineHeight > e.Y)) Then 'on vient de quitter la ligne
                If LastHoveredObject Is L Then LastHoveredObject = Nothing
                ChangedRows.Add(L)
                Exit For 'we break because after we already changed a line we don't need to check the next lines (THAT WOULD POSSIBLY MODIFY THE OldMousePosition.Y bad var)
            ElseIf (Not L Is LastHoveredObject) And ((L.YOffset < e.Y) And (L.YOffset + L.LineHeight > e.Y)) And Not ((L.YOffset < OldMousePoint.Y) And (L.YOffset + L.LineHeight > OldMousePoint.Y)) Then 'on vient d'entrer dans la ligne
                If LastHoveredObject IsNot Nothing Then ChangedRows.Add(LastHoveredObject)
                ChangedRows.Add(L)
                LastHoveredObject = L
                Exit For 'we break because after we already changed a line we don't need to check the next lines (THAT WOULD POSSIBLY MODIFY THE OldMousePosition.Y bad var)
            End If

        Next
        ' Stored for the next move's comparison.
        OldMousePoint = e.Location
        RefreshLines(ChangedRows)
    End Sub
    ''' <summary>
    ''' Clears hover state before repainting, so DrawLine sees Hovered as False for the row the
    ''' pointer left.
    ''' </summary>
    Public Sub PBox_MouseLeave(sender As Object, e As EventArgs)
        'Si un objet était hovered, il faut le redessiner avec sa coloration initiale donc hovered à false
        Dim LeftMousePoint As Point = OldMousePoint
        OldMousePoint = New Point()
        LastHoveredObject = Nothing
        For Each L As LocatedObject In DisplayedObjects
            If L.YOffset <= heightcolumnnames Or L.YOffset > Me.Height Then Continue For
            If (L.YOffset < LeftMousePoint.Y) And (L.YOffset + L.LineHeight > LeftMousePoint.Y) Then 'Les conditions précédentes ont rendu la coloration non hovered (par défaut). (on vient de quitter la ligne)
                RefreshLines(New LocatedObject() {L}.ToList)
                Exit Sub 'on a trouvé la ligne
            End If
        Next
    End Sub

#Region "Edition Panel functions"
    ''' <summary>
    ''' While True, change events from the editor controls are ignored, so values written by
    ''' RefreshEditionPanel are not sent back as edits.
    ''' </summary>
    Private disableedition As Boolean = False 'to avoid the recursive calls
    Public Sub RefreshEditionPanel()
        ' With no selection the flag is left True, so control events stay ignored until a later
        ' call that has a selection.
        disableedition = True
        If SelectedObjects.Count = 0 Then
            EditionPanel.Enabled = False
        Else
            EditionPanel.Enabled = True
            For Each c As Control In EditionPanel.Controls
                ' Each control is handled by its column key in Tag.
                Select Case c.Tag
                    Case ColumnsTypes.Number
                    Case ColumnsTypes.ObjName
                        If SelectedObjects.Count > 1 Then
                            c.Text = "<Multiple elements selected>"
                        Else
                            c.Text = SelectedObjects(0).Obj.Name
                        End If
                    Case ColumnsTypes.Device
                        If SelectedObjects.Count > 1 Then
                            c.Text = "<Multiple elements selected>"
                        Else
                            ' The devices of the project's audio setup that fit the action's Device.
                            Dim DeviceProperty = SelectedObjects(0).Obj.GetType.GetProperty("Device")
                            CType(c, ComboBox).DisplayMember = "Name"
                            CType(c, ComboBox).Items.Clear()
                            If DeviceProperty IsNot Nothing Then
                                ' Lists the devices of the opened project's audio setup whose type
                                ' fits the action's Device property type, then selects the
                                ' action's current device.
                                For Each dc In MainProject.OpenedProject.AudioSetup.Devices
                                    If DeviceProperty.PropertyType.IsInstanceOfType(dc.Device) Then CType(c, ComboBox).Items.Add(dc.Device)
                                Next
                                CType(c, ComboBox).SelectedItem = SelectedObjects(0).Obj.Device
                            End If
                        End If
                    Case ColumnsTypes.PreRoll
                        If SelectedObjects.Count > 1 Then
                            c.Text = ""
                        Else
                            c.Text = Utils.GetTimeAsString(SelectedObjects(0).Obj.PreRoll, True)
                        End If
                    Case ColumnsTypes.Length
                        If SelectedObjects.Count > 1 Then
                            c.Text = ""
                        Else
                            c.Text = Utils.GetTimeAsString(SelectedObjects(0).Obj.Length, True)
                        End If
                    Case ColumnsTypes.PostRoll
                        If SelectedObjects.Count > 1 Then
                            c.Text = ""
                        Else
                            c.Text = Utils.GetTimeAsString(SelectedObjects(0).Obj.PostRoll, True)
                        End If
                    Case ColumnsTypes.ActionType
                        c.Text = "Open Actions"
                    Case ColumnsTypes.Cues
                        c.Text = "Open Cues"
                    Case ColumnsTypes.LoopAmount
                        ' The loop editor is enabled only when every selected object is an event.
                        If Utils.IsThisListMadeOnlyOfOneType(GetSelectedObjects) Is GetType(Evt) Then
                            c.Enabled = True
                            If SelectedObjects.Count > 1 Then
                                c.Text = ""
                            ElseIf SelectedObjects(0).Obj.LoopEvent = -1 Then
                                DirectCast(c, ComboBox).SelectedIndex = 0
                            ElseIf SelectedObjects(0).Obj.LoopEvent = 0 Then
                                DirectCast(c, ComboBox).SelectedIndex = 1
                            ElseIf SelectedObjects(0).Obj.LoopEvent > 20 Then
                                ' The items stop at index 20; a larger count shows no item.
                                DirectCast(c, ComboBox).SelectedIndex = -1
                            Else
                                ' Values above 0 are used directly as the item index.
                                DirectCast(c, ComboBox).SelectedIndex = SelectedObjects(0).Obj.LoopEvent
                            End If
                        Else : c.Enabled = False
                        End If
                    Case ColumnsTypes.Comment
                        If SelectedObjects.Count > 1 Then
                            c.Text = "<Multiple elements selected>"
                        Else
                            c.Text = SelectedObjects(0).Obj.Comment
                        End If
                End Select
            Next
            disableedition = False
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the sender's column Tag. One selected object gets Editor.Edit and several get
    ''' Editor.EditMultiple, each with the property name and the converted value.
    ''' </summary>
    Private Sub EditionByEditorControl(sender As Object, e As EventArgs)
        If disableedition Then Exit Sub

        Select Case sender.Tag
            Case ColumnsTypes.Number
                ' Index 0 (▲) moves up and index 2 (▼) moves down, one step, through
                ' ListIndexChange for a single selection: an event within its list, an action
                ' within its event, never past either end.
                If (sender.SelectedIndex = 0 Or sender.SelectedIndex = 2) And SelectedObjects.Count = 1 Then
                    Dim o = SelectedObjects(0).Obj
                    ' The step is SelectedIndex - 1, so up is -1 and down is +1. For example, an
                    ' event at index 3 moved down targets 4. The checks that follow keep the
                    ' target inside the list.
                    Dim target As Integer = If(TypeOf o Is Evt, o.List.Events, o.Parent.Actions).IndexOf(o) + sender.SelectedIndex - 1
                    If TypeOf o Is Evt AndAlso target >= 0 AndAlso target < o.List.Events.Count Then
                        Editor.Editor.ListIndexChange(Of Evt)(o.List, o.List.Events, o, target)
                    ElseIf TypeOf o IsNot Evt AndAlso target >= 0 AndAlso target < o.Parent.Actions.Count Then
                        Editor.Editor.ListIndexChange(Of Actions.Action)(o.Parent, o.Parent.Actions, o, target)
                    End If
                ElseIf sender.SelectedIndex = 0 And SelectedObjects.Count > 0 Then 'Multiple selection
                    Dim IndexMod As New List(Of Integer)
                    For Each Obj In SelectedObjects
                        If DisplayedObjects.First Is Obj Then sender.SelectedIndex = 1 : Exit Sub
                        IndexMod.Add(Obj.Obj.List.Events.IndexOf(Obj.Obj) - 1)
                    Next
                    Editor.Editor.ListMultipleIndexChange(Of Evt)(SelectedObjects(0).Obj.List, SelectedObjects(0).Obj.List.Events, GetSelectedObjects, IndexMod)
                ElseIf sender.SelectedIndex = 2 And SelectedObjects.Count > 0 Then 'Multiple selection
                    Dim IndexMod As New List(Of Integer)
                    For Each Obj In SelectedObjects
                        ' Same for moving down, with the last displayed row as the limit.
                        If DisplayedObjects.Last Is Obj Then sender.SelectedIndex = 1 : Exit Sub
                        IndexMod.Add(Obj.Obj.List.Events.IndexOf(Obj.Obj) + 1)
                    Next
                    Editor.Editor.ListMultipleIndexChange(Of Evt)(SelectedObjects(0).Obj.List, SelectedObjects(0).Obj.List.Events, GetSelectedObjects, IndexMod)
                End If
                ' This sets the index back to neutral. The SelectedIndexChanged it raises arrives
                ' with index 1 and matches none of the branches above.
                sender.SelectedIndex = 1 'On retour automatiquement à la position neutre
            Case ColumnsTypes.ObjName
                If SelectedObjects.Count = 1 Then
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "Name", sender.Text)
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "Name", sender.Text)
                End If
            Case ColumnsTypes.Device
                If SelectedObjects.Count = 1 AndAlso sender.SelectedItem IsNot Nothing Then Editor.Editor.Edit(SelectedObjects(0).Obj, "Device", sender.SelectedItem)
            Case ColumnsTypes.PreRoll
                If SelectedObjects.Count = 1 Then
                    ' The mask characters are cleaned off and the time text is converted before
                    ' the edit is applied.
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "PreRoll", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "PreRoll", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                End If
            Case ColumnsTypes.Length
                If SelectedObjects.Count = 1 Then
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "Length", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "Length", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                End If
            Case ColumnsTypes.PostRoll
                If SelectedObjects.Count = 1 Then
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "PostRoll", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "PostRoll", Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(sender)))
                End If
            Case ColumnsTypes.ActionType
                If SelectedObjects.Count = 1 Then InterfaceSystem.InterfaceSystem.OpenEditor(SelectedObjects(0).Obj)
            Case ColumnsTypes.Cues
                If SelectedObjects.Count <> 1 Then Exit Sub
                Dim o = SelectedObjects(0).Obj
                ' The editor gets a copy of the cue list, and each CueListEdited applies yet
                ' another copy through Editor.Edit, so the editor and the object never share one
                ' list.
                Dim CuesEditor As New cueseditor With {.Dock = DockStyle.Fill, .Length = o.Length, .Cues = New List(Of Cue)(CType(o.Cues, List(Of Cue)))}
                AddHandler CuesEditor.CueListEdited, Sub(cuelist) Editor.Editor.Edit(o, "Cues", New List(Of Cue)(cuelist))
                ' Every click opens a new non-modal window.
                Dim host As New Form With {.Text = o.Name & " - Cues", .Size = New Size(500, 350)}
                host.Controls.Add(CuesEditor)
                host.Show()
            Case ColumnsTypes.LoopAmount
                ' Index 0 is -1 (loop forever), index 1 is 0, any other index n is n loops.
                If sender.SelectedIndex < 0 Then Exit Sub
                ' For example, index 5 gives 5 loops and index 0 gives -1.
                Dim loops As Integer = If(sender.SelectedIndex = 0, -1, If(sender.SelectedIndex = 1, 0, sender.SelectedIndex))
                If SelectedObjects.Count = 1 Then
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "LoopEvent", loops)
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "LoopEvent", loops)
                End If
            Case ColumnsTypes.Comment
                If SelectedObjects.Count = 1 Then
                    Editor.Editor.Edit(SelectedObjects(0).Obj, "Comment", sender.Text)
                ElseIf SelectedObjects.Count > 1 Then
                    Editor.Editor.EditMultiple(GetSelectedObjects, "Comment", sender.Text)
                End If
            Case Else : Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' For an Edition, only the visible rows of the affected objects are repainted. A multiple edit
    ''' supplies its own list of objects. A single action edit also adds the parent event, so its
    ''' row is repainted too. Any other modification type changes the structure, so the whole list
    ''' is rebuilt with DrawList.
    ''' </summary>
    Public Sub ModificationDone(modif As Modification) Implements IInterfaceSystemComponent.ModificationDone
        'Specific action to be done in the sub if type create or delete
        If modif.GetType Is GetType(Edition) Then
            Dim OnObj As Object
            If modif.AffectsMultipleObjects Then
                OnObj = modif.OnObject
            Else
                OnObj = New List(Of Object)
                OnObj.Add(modif.OnObject)
                If (TypeOf modif.OnObject IsNot Evt) Then
                    OnObj.Add(modif.OnObject.Parent)
                End If
            End If

            Dim redraw As New List(Of LocatedObject)
            For Each l In DisplayedObjects
                ' Rows out of view are skipped, since DrawList repaints them when they scroll in.
                If l.YOffset <= heightcolumnnames Or l.YOffset > Me.Height Then Continue For 'L'objet recherché n'est pas affiché
                For Each LInreg In OnObj
                    If (l.Obj Is LInreg) Then
                        redraw.Add(l)
                        Exit For
                    End If
                Next
            Next

            RefreshLines(redraw)
        Else
            DrawList()
            Exit Sub
        End If
    End Sub
    Public Sub ScrollTo(Obj As Object)
        For Each L In DisplayedObjects
            If L.Obj Is Obj Then
                ' Adding Value turns the relative YOffset into an absolute one, and subtracting
                ' half the height centers the row. For example, YOffset 700, Value 100 and Height
                ' 400 give 600, clamped to the range 0..Maximum. Changing Value triggers DrawList.
                VScrollBar.Value = Math.Max(Math.Min(L.YOffset + VScrollBar.Value - Me.Height / 2, VScrollBar.Maximum), 0)
            End If
        Next
        'DO NOT OF COURSE SELECT LINE / CHANGE SELECTIONS
    End Sub
    ''' <summary>
    ''' Replaces the selection with the row of Obj and scrolls to center it. The previously selected
    ''' rows are marked for repaint.
    ''' </summary>
    Public Overloads Sub SelectObj(Obj As Object)
        Dim LinesToSelect As New List(Of LocatedObject)
        Dim ScrollBefore = VScrollBar.Value
        For i As Integer = SelectedObjects.Count - 1 To 0 Step -1
            Dim ObjToRemove As LocatedObject = SelectedObjects(i)
            SelectedObjects.Remove(ObjToRemove)
            LinesToSelect.Add(ObjToRemove)
        Next

        For Each LO In DisplayedObjects
            If LO.Obj Is Obj Then
                SelectedObjects = New List(Of LocatedObject) From {LO}
                LinesToSelect.Add(LO)
                VScrollBar.Value = Math.Max(Math.Min(LO.YOffset + VScrollBar.Value - Me.Height / 2, VScrollBar.Maximum), 0)
            End If
        Next

        ' A scroll has already redrawn every row through DrawList, and these rows' offsets are old.
        If VScrollBar.Value = ScrollBefore Then RefreshLines(LinesToSelect)
        RaiseEvent SelectedObjectsChanged(GetSelectedObjects)

    End Sub
    ''' <summary>
    ''' Selects every displayed row whose object is in the list, without scrolling. Old and new rows
    ''' are repainted.
    ''' </summary>
    Public Overloads Sub SelectObj(Obj As List(Of Object))

        Dim LinesToSelect As New List(Of LocatedObject)
        For i As Integer = SelectedObjects.Count - 1 To 0 Step -1
            Dim ObjToRemove As LocatedObject = SelectedObjects(i)
            SelectedObjects.Remove(ObjToRemove)
            LinesToSelect.Add(ObjToRemove)
        Next

        Dim NewList As New List(Of LocatedObject)
        For Each LO In DisplayedObjects
            If Obj.Contains(LO.Obj) Then
                NewList.Add(LO)
                LinesToSelect.Add(LO)
            End If
        Next
        SelectedObjects = NewList

        RefreshLines(LinesToSelect)
        RaiseEvent SelectedObjectsChanged(GetSelectedObjects)


    End Sub
    ''' <summary>
    ''' Selects every displayed row, actions included. DrawList keeps the same count, so it raises
    ''' no event itself, and the event is raised here instead.
    ''' </summary>
    Public Sub SelectAll()
        SelectedObjects = New List(Of LocatedObject)
        For Each LO In DisplayedObjects
            SelectedObjects.Add(LO)
        Next
        DrawList()
        RaiseEvent SelectedObjectsChanged(GetSelectedObjects)
        RefreshEditionPanel()
    End Sub
#End Region

#Region "Live Display of list"
    ''' <summary>
    ''' Latest status from the engine, read by DrawLine and GetBackgroundColor for markers, progress
    ''' and colors.
    ''' </summary>
    Private LastEngineUpdate As EngineStatus = Nothing
    ''' <summary>
    ''' Stores the status, then repaints only the visible rows whose event or action is playing or
    ''' has just finished.
    ''' </summary>
    Public Sub RefreshLiveInterface(Status As EngineStatus) Implements IInterfaceSystemComponent.RefreshLiveInterface
        ' Notes for the changing of events (adding to preshow, etc) : we change the whole list, so of course we need to know every event is playing or is compiled.
        'The choice not to redraw all lines is to IMPROVE PERFORMANCE.
        If (Not IsShowingLiveInformation) Then Exit Sub
        If (currentlyrendering) Then Exit Sub
        currentlyrendering = True
        ' Stored before the early exit, so later redraws use the newest status even when nothing
        ' is playing.
        LastEngineUpdate = Status
        If (Status.EventsPlaying.Count = 0 And Status.JustFinishedEvents.Count = 0) Then
            currentlyrendering = False
            Exit Sub
        End If

        Dim ChangedRows As New List(Of LocatedObject) 'Seules les lignes qui ont besoin d'un re-dessin.
        'Limiter à la Box Visible Par Scrolling

        For Each L In DisplayedObjects
            ' This bound is 0 rather than the header line, so rows partly under the header are
            ' included. A row matched more than once is simply repainted more than once.
            If L.YOffset <= 0 Or L.YOffset > Me.Height Then Continue For 'L'objet recherché n'est pas affiché
            For Each ev In Status.EventsPlaying
                If (L.Obj Is ev.Evt) Then
                    ChangedRows.Add(L)
                End If
                For Each a In ev.ActionsInstances
                    If L.Obj Is a.Action Then
                        ChangedRows.Add(L)
                    End If
                Next
            Next
            For Each ev In Status.JustFinishedEvents
                If (L.Obj Is ev.Evt) Then
                    ChangedRows.Add(L)
                End If
                For Each a In ev.ActionsInstances
                    If L.Obj Is a.Action Then
                        ChangedRows.Add(L)
                    End If
                Next
            Next
        Next

        RefreshLines(ChangedRows)
        currentlyrendering = False
    End Sub
    ''' <summary>
    ''' Set during one status pass. A status that arrives meanwhile is dropped and not stored.
    ''' </summary>
    Private currentlyrendering As Boolean = False


#End Region

    ''' <summary>
    ''' One drawn row: the event or action, the top Y from the last DrawList (relative to the
    ''' visible area with scroll included), and its height. It is used for hit testing, hover and
    ''' selection until the next DrawList replaces it.
    ''' </summary>
    Public Class LocatedObject
        Public Obj As Object
        Public YOffset As Integer
        Public LineHeight As Integer

        Public Sub New(Obj As Object, YOffset As Integer, LineHeight As Integer)
            Me.Obj = Obj
            Me.YOffset = YOffset
            Me.LineHeight = LineHeight
        End Sub
    End Class
End Class
