' Edits the project's audio patch through three linked views: the DeviceConnector graph canvas, a
' ListView with one summary row per device, and Panel1, which hosts an editor for the selected
' device's type. Selection is mirrored both ways between canvas and list, with selectionchangebydc
' stopping the list handler from calling back into the canvas while the canvas is driving the
' list. Connections created or deleted on the canvas are queued in ModificationsNotApplied and
' reach MainProject.OpenedProject.AudioSetup only when Apply is clicked; Reload re-imports from
' the project and drops the queue. The device editors raise name and port-count events, and this
' form applies those changes to the canvas boxes and their backing connection-point lists.
Imports DalnoVia.Setup.Audio
Imports DalnoVia.Devices
Imports DalnoVia.ProjectData.Audio


Public Class AudioSetupWindow

    Private Sub AudioSetupWindow_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting index 0 raises ToolStripComboBox1_SelectedIndexChanged, so the connection shape
        ' is chosen before the project is imported and drawn.
        ToolStripComboBox1.SelectedIndex = 0
        DeviceConnector1.ImportFromProject()
        RefreshListView()
        NoDeviceSelected()
    End Sub

    ''' <summary>
    ''' Holds the canvas's most recent selection, reassigned on each SelectedObjectChanged.
    ''' </summary>
    Dim LastSelectedObject As DeviceConnector.DisplayedObject
    Private Sub DeviceConnector1_SelectedObjectChanged(SelectedObject As DeviceConnector.DisplayedObject) Handles DeviceConnector1.SelectedObjectChanged
        'Edit Panel
        LastSelectedObject = SelectedObject
        ' Each change to LVI.Selected below raises ListView1_SelectedIndexChanged; with this flag
        ' set, that handler returns early instead of reselecting on the canvas and rebuilding the
        ' panel a second time.
        selectionchangebydc = True
        For Each LVI As ListViewItem In ListView1.Items
            ' Rows are matched by reference against the DisplayedObject stored in Tag by
            ' RefreshListView. A Nothing selection deselects every row and leaves LastSelectedLVI
            ' unchanged.
            LVI.Selected = (LVI.Tag Is SelectedObject)
            If LVI.Tag Is SelectedObject Then LastSelectedLVI = LVI
        Next

        selectionchangebydc = False
        RefreshEditionPanel(SelectedObject)
    End Sub

    Private Sub RefreshEditionPanel(SelectedObject As DeviceConnector.DisplayedObject)
        ' Layout is suspended so that clearing the panel and adding the new editor cause a single
        ' relayout at ResumeLayout.
        Me.SuspendLayout()
        Panel1.Controls.Clear()
        If SelectedObject IsNot Nothing Then
            Dim CreatedControl As Control = Nothing
            ' The editor is chosen by the device's runtime type. Player, Output and Mixer editors
            ' get the device and have their change events wired to this form; Input and Recorder
            ' editors are built without the device or handlers, and any other type gets an empty
            ' Panel.
            If TypeOf SelectedObject.Obj.Device Is AudioPlayer Then
                CreatedControl = New AudioPlayerUI(SelectedObject.Obj.Device)
                AddHandler CType(CreatedControl, AudioPlayerUI).DeviceNameChanged, AddressOf DeviceNameChanged
                AddHandler CType(CreatedControl, AudioPlayerUI).DeviceOutputNumberChanged, AddressOf DeviceOutputNumberChanged
            ElseIf TypeOf SelectedObject.Obj.Device Is AudioInput Then
                CreatedControl = New AudioInputUI
            ElseIf TypeOf SelectedObject.Obj.Device Is AudioOutput Then
                CreatedControl = New AudioOutputUI(SelectedObject.Obj.Device)
                AddHandler CType(CreatedControl, AudioOutputUI).DeviceNameChanged, AddressOf DeviceNameChanged
                AddHandler CType(CreatedControl, AudioOutputUI).DeviceInputNumberChanged, AddressOf DeviceInputNumberChanged
            ElseIf TypeOf SelectedObject.Obj.Device Is AudioRecorder Then
                CreatedControl = New AudioRecorderUI
            ElseIf TypeOf SelectedObject.Obj.Device Is AudioMixer Then
                CreatedControl = New AudioMixerUI(SelectedObject.Obj.Device)
                AddHandler CType(CreatedControl, AudioMixerUI).DeviceNameChanged, AddressOf DeviceNameChanged
                AddHandler CType(CreatedControl, AudioMixerUI).DeviceOutputNumberChanged, AddressOf DeviceOutputNumberChanged
                AddHandler CType(CreatedControl, AudioMixerUI).DeviceInputNumberChanged, AddressOf DeviceInputNumberChanged
            Else 'Doing something it shouldn't do
                CreatedControl = New Panel
            End If
            If CreatedControl IsNot Nothing Then
                Panel1.Controls.Add(CreatedControl)
                ' Dock is set after Add so the editor fills Panel1 once layout resumes.
                CreatedControl.Dock = DockStyle.Fill
            End If
        Else
            NoDeviceSelected()
        End If
        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Does not clear Panel1 itself; RefreshEditionPanel and the delete button clear it before
    ''' calling here.
    ''' </summary>
    Private Sub NoDeviceSelected()
        Dim NewLabel As New Label
        NewLabel.Text = "Select a Device to edit its properties here"
        NewLabel.Font = New Font("Microsoft Sans Serif", 20)
        NewLabel.ForeColor = Color.Gray
        NewLabel.TextAlign = ContentAlignment.MiddleCenter
        Panel1.Controls.Add(NewLabel)
        NewLabel.Dock = DockStyle.Fill
    End Sub


    ''' <summary>
    ''' The device is wrapped in AudioSetup.DeviceConnections and shown as a new box that is
    ''' centered and selected. It is not added to ModificationsNotApplied; it reaches the project
    ''' through ExportToProject when Apply is clicked.
    ''' </summary>
    Private Sub AddBox(ObjectToAdd As AudioDevice)
        Dim NewObject As DeviceConnector.DisplayedObject = New DeviceConnector.DisplayedObject(New AudioSetup.DeviceConnections(ObjectToAdd))
        DeviceConnector1.DisplayedObjects.Add(NewObject)
        DeviceConnector1.CenterThis(NewObject)
        DeviceConnector1.SelectObject(NewObject)
        RefreshListView()
        RefreshEditionPanel(NewObject)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Each toolbar button creates one device type with a placeholder name, which can be edited
        ' later through the editor's DeviceNameChanged event.
        AddBox(New AudioPlayer With {.Name = "Untitled Player"})
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        AddBox(New AudioInput With {.Name = "Untitled Input"})
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        AddBox(New AudioMixer With {.Name = "Untitled Mixer"})
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        AddBox(New AudioOutput With {.Name = "Untitled Output"})
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        AddBox(New AudioRecorder With {.Name = "Untitled Recorder"})
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        AddBox(New AudioFX With {.Name = "Untitled FX"})
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ' Deletes the canvas's last selected box. The panel goes back to the placeholder label and
        ' the list is rebuilt so the deleted device's row disappears.
        If Not DeviceConnector1.LastSelectedObject Is Nothing Then
            DeviceConnector1.DeleteObject(DeviceConnector1.LastSelectedObject)
            Panel1.Controls.Clear()
            NoDeviceSelected()
            RefreshListView()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every row from scratch. Column one is the device name, column two summarises
    ''' inputs, column three summarises outputs, and the background colour and group are set last.
    ''' </summary>
    Private Sub RefreshListView()
        ListView1.Items.Clear()
        For Each ObjectDisplayed As DeviceConnector.DisplayedObject In DeviceConnector1.DisplayedObjects
            Dim NewLVI As New ListViewItem(ObjectDisplayed.Obj.Device.Name)
            NewLVI.Tag = ObjectDisplayed
            ListView1.Items.Add(NewLVI)
            Dim HasMeaningfulInputs As Boolean = False
            Dim HasMeaningfulOutputs As Boolean = False
            ' Counts connections that end on this object, not distinct input points, and collects
            ' each distinct source object once. Example: 2 input points, with one connection from
            ' "Mixer A", gives "1ins from Mixer A, 1 not connected".
            If ObjectDisplayed.InputPoints.Count > 0 Then
                Dim NumberOfConnectedInputs As Integer = 0
                Dim ConnectedDevicesFromInputs As New List(Of DeviceConnector.DisplayedObject)
                For Each Connect As DeviceConnector.DisplayedConnection In DeviceConnector1.DisplayedConnections
                    If Connect.DestinationInput.Obj Is ObjectDisplayed Then
                        NumberOfConnectedInputs += 1
                        If Not ConnectedDevicesFromInputs.Contains(Connect.SourceOutput.Obj) Then
                            ConnectedDevicesFromInputs.Add(Connect.SourceOutput.Obj)
                        End If
                    End If
                Next
                If NumberOfConnectedInputs = 0 Then
                    NewLVI.SubItems.Add("Inputs not connected")
                ElseIf NumberOfConnectedInputs = ObjectDisplayed.InputPoints.Count Then
                    If ConnectedDevicesFromInputs.Count = 1 Then
                        NewLVI.SubItems.Add("All from " & ConnectedDevicesFromInputs(0).Obj.Device.Name)
                        ' Inputs count as meaningful only when the number of connected inputs
                        ' equals the input-point count, or when the device has no inputs at all.
                        HasMeaningfulInputs = True
                    Else
                        Dim SourceList As String = ""
                        For Each ADisplayedObject As DeviceConnector.DisplayedObject In ConnectedDevicesFromInputs
                            If SourceList <> "" Then SourceList += ", "
                            SourceList += ADisplayedObject.Obj.Device.Name
                        Next
                        NewLVI.SubItems.Add("All from " & ConnectedDevicesFromInputs.Count & " devices (" & SourceList & ")")
                        HasMeaningfulInputs = True
                    End If
                Else
                    If ConnectedDevicesFromInputs.Count = 1 Then
                        NewLVI.SubItems.Add(NumberOfConnectedInputs & "ins from " & ConnectedDevicesFromInputs(0).Obj.Device.Name & ", " & (ObjectDisplayed.InputPoints.Count - NumberOfConnectedInputs) & " not connected")
                    Else
                        Dim SourceList As String = ""
                        For Each ADisplayedObject As DeviceConnector.DisplayedObject In ConnectedDevicesFromInputs
                            If SourceList <> "" Then SourceList += ", "
                            SourceList += ADisplayedObject.Obj.Device.Name
                        Next
                        NewLVI.SubItems.Add(NumberOfConnectedInputs & "ins from " & ConnectedDevicesFromInputs.Count & " devices (" & SourceList & "), " & (ObjectDisplayed.InputPoints.Count - NumberOfConnectedInputs) & " not connected")
                    End If
                End If
            Else
                NewLVI.SubItems.Add("No Inputs")
                HasMeaningfulInputs = True
            End If
            ' Because one output point can feed several destinations, outputs are counted by
            ' distinct source point. Example: a single output connected to two devices counts as 1
            ' connected output, while ConnectedDevicesToOutputs holds both devices.
            If ObjectDisplayed.OutputPoints.Count > 0 Then
                Dim NumberOfConnectedOutputs As Integer = 0
                Dim ConnectedDevicesToOutputs As New List(Of DeviceConnector.DisplayedObject)
                Dim ActiveConnectionPoints As New List(Of DeviceConnector.ConnectionPoint)
                For Each Connect As DeviceConnector.DisplayedConnection In DeviceConnector1.DisplayedConnections
                    If Connect.SourceOutput.Obj Is ObjectDisplayed Then
                        If Not ActiveConnectionPoints.Contains(Connect.SourceOutput) Then
                            NumberOfConnectedOutputs += 1
                            ActiveConnectionPoints.Add(Connect.SourceOutput)
                        End If
                        If Not ConnectedDevicesToOutputs.Contains(Connect.DestinationInput.Obj) Then
                            ConnectedDevicesToOutputs.Add(Connect.DestinationInput.Obj)
                        End If
                    End If
                Next
                If NumberOfConnectedOutputs = 0 Then
                    NewLVI.SubItems.Add("Outputs not connected")
                ElseIf NumberOfConnectedOutputs = ObjectDisplayed.OutputPoints.Count Then
                    If ConnectedDevicesToOutputs.Count = 1 Then
                        NewLVI.SubItems.Add("All to " & ConnectedDevicesToOutputs(0).Obj.Device.Name)
                        HasMeaningfulOutputs = True
                    Else
                        Dim DestinationList As String = ""
                        For Each ADisplayedObject As DeviceConnector.DisplayedObject In ConnectedDevicesToOutputs
                            If DestinationList <> "" Then DestinationList += ", "
                            DestinationList += ADisplayedObject.Obj.Device.Name
                        Next
                        NewLVI.SubItems.Add("All to " & ConnectedDevicesToOutputs.Count & " devices (" & DestinationList & ")")
                        HasMeaningfulOutputs = True
                    End If
                Else
                    If ConnectedDevicesToOutputs.Count = 1 Then
                        NewLVI.SubItems.Add(NumberOfConnectedOutputs & "outs to " & ConnectedDevicesToOutputs(0).Obj.Device.Name & ", " & (ObjectDisplayed.OutputPoints.Count - NumberOfConnectedOutputs) & " not connected")
                    Else
                        Dim DestinationList As String = ""
                        For Each ADisplayedObject As DeviceConnector.DisplayedObject In ConnectedDevicesToOutputs
                            If DestinationList <> "" Then DestinationList += ", "
                            DestinationList += ADisplayedObject.Obj.Device.Name
                        Next
                        NewLVI.SubItems.Add(NumberOfConnectedOutputs & "outs to " & ConnectedDevicesToOutputs.Count & " devices (" & DestinationList & "), " & (ObjectDisplayed.OutputPoints.Count - NumberOfConnectedOutputs) & " not connected")
                    End If
                End If
            Else
                NewLVI.SubItems.Add("No Outputs")
                HasMeaningfulOutputs = True
            End If
            ' A row turns light green only when both sides are fully connected or absent.
            If HasMeaningfulInputs And HasMeaningfulOutputs Then NewLVI.BackColor = Color.FromArgb(192, 255, 192)
            ' The group is the index of the device's exact runtime type in this array, so the
            ' array order must match the order of ListView1.Groups. Every device type shown must
            ' appear in the array, because IndexOf returns -1 for a missing type.
            NewLVI.Group = ListView1.Groups(Array.IndexOf({GetType(AudioInput), GetType(AudioPlayer), GetType(AudioMixer), GetType(AudioFX), GetType(AudioOutput), GetType(AudioRecorder)}, ObjectDisplayed.Obj.Device.GetType))
        Next
    End Sub

    ''' <summary>
    ''' Set by the canvas selection handler to the row matching the canvas selection.
    ''' </summary>
    Dim LastSelectedLVI As ListViewItem
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' The event also fires when the selection becomes empty, for example during Items.Clear or
        ' before a new row is selected, and nothing can be read from SelectedItems(0) then.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub 'Prevents strange recursive loops
        ' Skipped while the canvas handler is setting row selection, so the canvas is not told to
        ' select what it just selected.
        If selectionchangebydc Then Exit Sub
        ' Tag is typed Object, so the DisplayedObject is passed late-bound to the canvas and the
        ' panel.
        DeviceConnector1.CenterDisplayOn(ListView1.SelectedItems(0).Tag)
        DeviceConnector1.SelectObject(ListView1.SelectedItems(0).Tag)
        RefreshEditionPanel(ListView1.SelectedItems(0).Tag)
    End Sub

    ''' <summary>
    ''' Canvas connections created or deleted since the last Apply or Reload, in event order. A
    ''' connection that is created and then deleted appears twice, and the deleted entry carries the
    ''' Disconnected status.
    ''' </summary>
    Private ModificationsNotApplied As New List(Of DeviceConnector.DisplayedConnection)

    Private Sub DeviceConnector1_NewConnection(Connection As DeviceConnector.DisplayedConnection) Handles DeviceConnector1.NewConnection
        ModificationsNotApplied.Add(Connection)
        ' The queue has just grown, so the label always shows the count here.
        ToolStripLabel2.Text = IIf(ModificationsNotApplied.Count > 0, ModificationsNotApplied.Count & " modifications to apply", "All modifications applied")
        RefreshListView()
    End Sub
    Private Sub DeviceConnector1_DeletedConnection(Connection As DeviceConnector.DisplayedConnection) Handles DeviceConnector1.DeletedConnection
        ModificationsNotApplied.Add(Connection)
        ' The Disconnected status is what Apply copies into AudioSetup.Connection, so the project
        ' can tell a removal from an addition.
        Connection.Status = DeviceConnector.DisplayedConnection.ConnectionStatus.Disconnected
        ToolStripLabel2.Text = IIf(ModificationsNotApplied.Count > 0, ModificationsNotApplied.Count & " modifications to apply", "All modifications applied")
        RefreshListView()
    End Sub

    Private Sub DeviceNameChanged(Device As AudioDevice, NewName As String)
        ' Draw is called directly with Nothing arguments to repaint the canvas with the new name.
        DeviceConnector1.Draw(Nothing, Nothing)
        ' Renames the device's row. The list is not rebuilt here.
        For Each LVI As ListViewItem In ListView1.Items
            ' Tag is read late-bound. Only the matching row's text changes, so its connection
            ' summaries are left as they were.
            If LVI.Tag.Obj.Device Is Device Then LVI.Text = NewName
        Next
    End Sub

    ''' <summary>
    ''' Resizes a box's outputs to OutputNumber. Points are trimmed from the end, together with the
    ''' canvas connections leaving them, and new points are appended. The canvas list OutputPoints
    ''' and the backing Obj.Outputs are changed together so they stay the same length.
    ''' </summary>
    Private Sub DeviceOutputNumberChanged(Device As AudioDevice, OutputNumber As Integer)
        'Manage device obj'
        For Each DispObj As DeviceConnector.DisplayedObject In DeviceConnector1.DisplayedObjects
            If DispObj.Obj.Device Is Device Then
                'Remove additional
                While DispObj.Obj.Outputs.Count > OutputNumber
                    Dim LastCP As DeviceConnector.ConnectionPoint = DispObj.OutputPoints.Last
                    'Delete corresponding connections
                    For i As Integer = DeviceConnector1.DisplayedConnections.Count - 1 To 0 Step -1
                        Dim TestedConnection As DeviceConnector.DisplayedConnection = DeviceConnector1.DisplayedConnections(i)
                        If TestedConnection.SourceOutput Is LastCP Then DeviceConnector1.DisplayedConnections.RemoveAt(i)
                    Next
                    ' The backing point is removed first, then its canvas wrapper, keeping both
                    ' lists in step for the loop condition.
                    DispObj.Obj.Outputs.Remove(LastCP.ConnectionPoint)
                    DispObj.OutputPoints.Remove(LastCP)
                End While
                'Add missing
                While DispObj.OutputPoints.Count < OutputNumber
                    Dim NewOutput As AudioSetup.ConnectionPoint = New AudioSetup.ConnectionPoint(DispObj.Obj)
                    ' The label number comes from the count before Add. Growing from 2 outputs to
                    ' 4 appends "Output #3", then "Output #4".
                    DispObj.OutputPoints.Add(New DeviceConnector.ConnectionPoint(NewOutput, DispObj, "Output #" & DispObj.OutputPoints.Count + 1))
                    DispObj.Obj.Outputs.Add(NewOutput)
                End While
                ' Only the first box whose device matches is changed.
                Exit For
            End If
        Next
        DeviceConnector1.Draw(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirrors DeviceOutputNumberChanged for inputs: trimming removes connections that end on the
    ''' last input point, and new points are labelled "Input #n".
    ''' </summary>
    Private Sub DeviceInputNumberChanged(Device As AudioDevice, InputNumber As Integer)
        'Manage device obj'
        For Each DispObj As DeviceConnector.DisplayedObject In DeviceConnector1.DisplayedObjects
            If DispObj.Obj.Device Is Device Then
                'Remove additional
                While DispObj.Obj.Inputs.Count > InputNumber
                    Dim LastCP As DeviceConnector.ConnectionPoint = DispObj.InputPoints.Last
                    'Delete corresponding connections
                    For i As Integer = DeviceConnector1.DisplayedConnections.Count - 1 To 0 Step -1
                        Dim TestedConnection As DeviceConnector.DisplayedConnection = DeviceConnector1.DisplayedConnections(i)
                        If TestedConnection.DestinationInput Is LastCP Then DeviceConnector1.DisplayedConnections.RemoveAt(i)
                    Next
                    DispObj.Obj.Inputs.Remove(LastCP.ConnectionPoint)
                    DispObj.InputPoints.Remove(LastCP)
                End While
                'Add missing
                While DispObj.InputPoints.Count < InputNumber
                    Dim NewInput As AudioSetup.ConnectionPoint = New AudioSetup.ConnectionPoint(DispObj.Obj)
                    ' Numbered from the count before Add, as with outputs.
                    DispObj.InputPoints.Add(New DeviceConnector.ConnectionPoint(NewInput, DispObj, "Input #" & DispObj.InputPoints.Count + 1))
                    DispObj.Obj.Inputs.Add(NewInput)
                End While
                Exit For
            End If
        Next
        DeviceConnector1.Draw(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' Each queued canvas connection becomes an AudioSetup.Connection between the underlying
        ' connection points, keeping its status so removals are passed on as Disconnected.
        Dim ConnectionsList As New List(Of AudioSetup.Connection)
        For Each CD As DeviceConnector.DisplayedConnection In ModificationsNotApplied
            ConnectionsList.Add(New AudioSetup.Connection(CD.SourceOutput.ConnectionPoint, CD.DestinationInput.ConnectionPoint) With {.Status = CD.Status})
        Next
        ' ExportToProject supplies the full current device set, while ConnectionsList carries only
        ' the queued changes.
        MainProject.OpenedProject.AudioSetup.Refresh(DeviceConnector1.ExportToProject, ConnectionsList)
        MsgBox("Modifications applied.", MsgBoxStyle.Information)

        ModificationsNotApplied.Clear()
        ' The queue was just cleared, so this always shows "All modifications applied".
        ToolStripLabel2.Text = IIf(ModificationsNotApplied.Count > 0, ModificationsNotApplied.Count & " modifications to apply", "All modifications applied")
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ' Confirmation is asked only when there are queued changes; answering No leaves the canvas
        ' and queue untouched.
        If ModificationsNotApplied.Count <> 0 Then
            If MsgBox("Reloading connections will erase " & ModificationsNotApplied.Count & " patch connections not applied yet. Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If
        DeviceConnector1.ImportFromProject()
        ModificationsNotApplied.Clear()
        ' The rows and the edit panel showed the discarded objects.
        RefreshListView()
        ' Passing Nothing clears the editor and shows the placeholder label.
        RefreshEditionPanel(Nothing)
        ToolStripLabel2.Text = IIf(ModificationsNotApplied.Count > 0, ModificationsNotApplied.Count & " modifications to apply", "All modifications applied")
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        DeviceConnector1.PositionAll()
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' The combo's item index is used directly as the shape value, so item order must match
        ' what ConnectionsShape expects. The canvas is then redrawn in the new shape.
        DeviceConnector1.ConnectionsShape = ToolStripComboBox1.SelectedIndex
        DeviceConnector1.Draw(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' True only while the canvas selection handler is changing row selection.
    ''' </summary>
    Dim selectionchangebydc As Boolean = False
End Class
