' Edits one AudioMixer through a designer-built window. On Load it wraps four designer panels into
' a Docker with tabs on the left, copies the device's settings into the controls and fills the
' input, multichannel and name lists. After that, each control handler writes its change straight
' into Device, raises the matching event for name and count changes, and refreshes the views that
' depend on it. The bypass flag stays True until Load finishes, so values set during setup are not
' written back. The mixing desk is rebuilt whenever its tab is shown.
Imports Utilities

Public Class AudioMixerUI
    ''' <summary>
    ''' Must be assigned before the control loads, because Load and every handler read it directly.
    ''' </summary>
    Public Device As AudioMixer

    ''' <summary>
    ''' When the device name is changed
    ''' </summary>
    ''' <param name="Device">The device that has been updated</param>
    ''' <param name="NewName">The new name</param>
    Public Event DeviceNameChanged(ByVal Device As AudioMixer, ByVal NewName As String)

    ''' <summary>
    ''' When the number of outputs is changed in the Mixer
    ''' </summary>
    ''' <param name="Device">The device that has been updated</param>
    ''' <param name="NewNumber">The new number of outputs</param>
    Public Event DeviceOutputNumberChanged(ByVal Device As AudioMixer, ByVal NewNumber As Integer)

    ''' <summary>
    ''' When the number of inputs is changed in the Mixer
    ''' </summary>
    ''' <param name="Device">The device that has been updated</param>
    ''' <param name="NewNumber">The new number of inputs</param>
    Public Event DeviceInputNumberChanged(ByVal Device As AudioMixer, ByVal NewNumber As Integer)

    ''' <summary>
    ''' Leaves Device unset, so the caller has to assign it before Load runs.
    ''' </summary>
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Public Sub New(ByVal Device As AudioMixer)
        Me.Device = Device
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private Sub AddChannelStrip()
        MixingDesk1.Add(New ChannelStrip)
    End Sub

    ''' <summary>
    ''' While True, the TextChanged and ValueChanged handlers and DrawOutputContourIllustration
    ''' return at once. Load assigns control values that fire those handlers, and without this flag
    ''' they would write back into Device and raise events.
    ''' </summary>
    Private bypass As Boolean = True
    Private Sub AudioMixerUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        bypass = True

        'Create Vertical tabs
        Dim d As New Docker
        ' Layout is suspended while the four panels are added and resumed once the tab bar is set
        ' up.
        d.SuspendLayout()
        d.AddPanel(Docker.ConvertToPanel(TableLayoutPanel1), "Settings")
        ' TabChange compares against this exact tab title, so renaming it here stops the desk from
        ' being rebuilt.
        d.AddPanel(Docker.ConvertToPanel(MixingDesk1), "Mixing")
        d.AddPanel(Docker.ConvertToPanel(TableLayoutPanel2), "Multichannel")
        d.AddPanel(Docker.ConvertToPanel(TableLayoutPanel4), "Ch Names")
        d.TabBarPosition = DockStyle.Left
        d.AutomaticTransitionDirection = False
        d.TransitionDirection = AnimatedPanel.Directions.Right
        Me.Controls.Add(d)
        d.Dock = DockStyle.Fill
        d.ResumeLayout(True)
        AddHandler d.TabTransition, AddressOf TabChange

        'Load settings into the form
        TextBox1.Text = Device.Name
        NumericUpDown1.Value = Device.AmountOfInputs
        NumericUpDown2.Value = Device.AmountOfOutputs
        ' Maximum ties the main-channel count to the output count, so NumericUpDown3 cannot be set
        ' above AmountOfOutputs.
        NumericUpDown3.Value = Device.AmountOfMainChannels
        NumericUpDown3.Maximum = Device.AmountOfOutputs
        NumericUpDown4.Value = Device.OutputsContour

        'Set up multichannel inputs
        RefreshMultichannelInputList()
        RefreshInputsChannels()

        'Set up names
        RefreshInputNames()
        RefreshOutputNames()
        ' Cleared only after every control is filled. The contour illustration is not drawn during
        ' Load, because DrawOutputContourIllustration returns while bypass is True.
        bypass = False
    End Sub

    ''' <summary>
    ''' Rebuilding on every visit to the Mixing tab makes the strips match merges and expansions
    ''' done in the other tabs.
    ''' </summary>
    Private Sub TabChange(ByVal newname As String)
        If newname = "Mixing" Then BuildMixingDesk()
    End Sub

    ''' <summary>
    ''' Build the mixing desk from the component parts of the audio mixer
    ''' </summary>
    Public Sub BuildMixingDesk()
        MixingDesk1.SuspendLayout()
        ' Clearing first keeps repeated visits from stacking duplicate strips.
        MixingDesk1.ClearAllInputs()

        'Add each input
        For i = 0 To Device.Inputs.Count - 1
            'Create a channelstrip and add to desk
            Dim chs As New ChannelStrip
            ' Numbered by position in Device.Inputs rather than by InputStart, so after a merge
            ' the strip numbers no longer match the physical input numbers.
            chs.DisplayedName = "Input " & i + 1
            chs.Input = Device.Inputs(i)
            chs.Mixer = Device
            MixingDesk1.Add(chs)
        Next

        MixingDesk1.ResumeLayout(True)
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If bypass Then Exit Sub
        ' An empty box gives the device a fallback name, but the box itself stays empty.
        Dim NewName As String = IIf(TextBox1.Text = "", "Untitled AudioMixer", TextBox1.Text)
        Device.Name = NewName
        RaiseEvent DeviceNameChanged(Device, NewName)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If bypass Then Exit Sub
        ' Input numbering changes, so the multichannel list, the range combos and the name list
        ' are all rebuilt. Clearing ComboBox1 drops its current selection.
        Device.AmountOfInputs = NumericUpDown1.Value
        RaiseEvent DeviceInputNumberChanged(Device, Device.AmountOfInputs)
        RefreshMultichannelInputList()
        RefreshInputsChannels()
        RefreshInputNames()
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        If bypass Then Exit Sub
        'Remove outputs
        Device.AmountOfOutputs = NumericUpDown2.Value
        ' If NumericUpDown3 is above the new maximum, the control lowers its Value. That runs
        ' NumericUpDown3_ValueChanged, which updates AmountOfMainChannels before this event is
        ' raised.
        NumericUpDown3.Maximum = Device.AmountOfOutputs
        RaiseEvent DeviceOutputNumberChanged(Device, Device.AmountOfOutputs)
        DrawOutputContourIllustration()
        RefreshOutputNames()
    End Sub

    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged
        If bypass Then Exit Sub
        Device.AmountOfMainChannels = NumericUpDown3.Value
        DrawOutputContourIllustration()
        RefreshOutputNames()
    End Sub

    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        If bypass Then Exit Sub
        Device.OutputsContour = NumericUpDown4.Value
        DrawOutputContourIllustration()
    End Sub
    ''' <summary>
    ''' Set for the length of a redraw; DrawOutputContourIllustration returns early while it is
    ''' True.
    ''' </summary>
    Dim rendering As Boolean = False

    Private Inputs As New List(Of AudioMixer.AudioMixerInput)

    ''' <summary>
    ''' Pixel gap between the picture edges and the axes; PositionPoint maps values inside it.
    ''' </summary>
    Private Const GraphMargin As Integer = 15

    Public Sub DrawOutputContourIllustration()
        If bypass Then Exit Sub
        ' A redraw already running makes further calls return without drawing, and so does an
        ' empty picture box, which can hold no bitmap.
        If rendering Then Exit Sub
        If PictureBox1.Width = 0 Or PictureBox1.Height = 0 Then Exit Sub
        rendering = True

        'Draw
        Dim bm As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' Everything is drawn into an off-screen bitmap, and the bitmap is shown only once it is
        ' complete.
        Dim g As Graphics = Graphics.FromImage(bm)

        'Draw axis
        Dim AxisPen As New Pen(New SolidBrush(Color.Black))
        ' The vertical axis runs at x = GraphMargin. The horizontal axis runs along y = Height −
        ' GraphMargin.
        g.DrawLine(AxisPen, GraphMargin, GraphMargin, GraphMargin, PictureBox1.Height - GraphMargin)
        g.DrawLine(AxisPen, GraphMargin, PictureBox1.Height - GraphMargin, PictureBox1.Width - GraphMargin, PictureBox1.Height - GraphMargin)

        Dim TextFont As Font = New Font("Segoe UI", 9)
        Dim BoldFont As Font = New Font("Segoe UI", 9, FontStyle.Bold)
        g.DrawString("Pan of inputs (Full left to full right)", TextFont, New SolidBrush(Color.White), New PointF(10, PictureBox1.Height - GraphMargin))
        ' The text is drawn vertically, and its measured horizontal width is used as its height.
        ' Starting at Height minus that width puts the end of the label near the bottom edge.
        g.DrawString("Out Channel Vol", TextFont, New SolidBrush(Color.White), New PointF(0, PictureBox1.Height - g.MeasureString("Out Channel Vol", TextFont).Width), New StringFormat(StringFormatFlags.DirectionVertical))
        ' The legend labels start 200 px from the left and move right one label at a time.
        Dim offset As Integer = 200

        'Draw curve bands
        For i = 0 To Device.OutputBandInfos.Count - 1
            Dim b As AudioMixer.OutputBandInfo = Device.OutputBandInfos(i)
            ' Hues are spread evenly around the wheel. With three bands, i * 360 / 3 gives hues 0,
            ' 120 and 240.
            Dim BandColor As Color = GetRGB(i * 360 / Device.OutputBandInfos.Count, 0.7, 0.5)
            Dim BandPen As New Pen(BandColor, 3)
            ' Each band is drawn as a trapezoid: it rises from zero volume at StartOfBand to full
            ' volume at StartOfPlateau, stays flat to EndOfPlateau, then falls to zero at
            ' EndOfBand. The rising edge is skipped when the plateau starts at 0.
            If b.StartOfPlateau > 0 Then g.DrawLine(BandPen, PositionPoint(Math.Max(Math.Min(1, b.StartOfBand), 0), PictureBox1.Width, False), PositionPoint(0, PictureBox1.Height, True), PositionPoint(b.StartOfPlateau, PictureBox1.Width, False), PositionPoint(1, PictureBox1.Height, True))
            g.DrawLine(BandPen, PositionPoint(Math.Max(Math.Min(1, b.StartOfPlateau), 0), PictureBox1.Width, False), PositionPoint(1, PictureBox1.Height, True), PositionPoint(Math.Max(Math.Min(1, b.EndOfPlateau), 0), PictureBox1.Width, False), PositionPoint(1, PictureBox1.Height, True))
            ' The falling edge is skipped when the plateau reaches full right (1).
            If b.EndOfPlateau < 1 Then g.DrawLine(BandPen, PositionPoint(b.EndOfPlateau, PictureBox1.Width, False), PositionPoint(1, PictureBox1.Height, True), PositionPoint(Math.Max(Math.Min(1, b.EndOfBand), 0), PictureBox1.Width, False), PositionPoint(0, PictureBox1.Height, True))
            g.DrawString("Output " & i + 1, BoldFont, New SolidBrush(BandColor), New PointF(offset, PictureBox1.Height - GraphMargin))
            ' The next label starts after this one's measured width plus a 10 px gap.
            offset += g.MeasureString("Output " & i + 1, BoldFont).Width + 10
        Next

        g.Dispose()
        ' The previous bitmap is disposed before it is replaced, so repeated redraws do not keep
        ' old images alive.
        PictureBox1.Image?.Dispose()
        PictureBox1.Image = bm
        rendering = False
    End Sub

    ''' <summary>
    ''' Converts hue, saturation and lightness to RGB. c is the chroma, x is the second-largest
    ''' component, and m lifts all three channels to the requested lightness. Example: hue 0, sat
    ''' 0.7, lum 0.5 gives c = 0.7, x = 0 and m = 0.15, so the result is about (217, 38, 38). A hue
    ''' outside 0..359 matches no range, which leaves r, g and b at 0 and produces a grey made from
    ''' m alone.
    ''' </summary>
    Public Function GetRGB(hue As Integer, sat As Single, lum As Single) As Color
        Dim c As Single = (1 - Math.Abs(2 * lum - 1)) * sat
        Dim x As Double = c * (1 - Math.Abs(((hue / 60) Mod 2) - 1))
        Dim m As Single = lum - c / 2
        Dim r As Single = 0
        If (hue >= 0 And hue < 60) Or (hue >= 300 And hue < 360) Then r = c
        If (hue >= 60 And hue < 120) Or (hue >= 240 And hue < 300) Then r = x
        Dim g As Single = 0
        If (hue >= 0 And hue < 60) Or (hue >= 180 And hue < 240) Then g = x
        If (hue >= 60 And hue < 120) Or (hue >= 120 And hue < 180) Then g = c
        Dim b As Single = 0
        If (hue >= 180 And hue < 240) Or (hue >= 240 And hue < 300) Then b = c
        If (hue >= 120 And hue < 180) Or (hue >= 300 And hue < 360) Then b = x
        Return Color.FromArgb((r + m) * 255, (g + m) * 255, (b + m) * 255)
    End Function

    ''' <summary>
    ''' Maps 0..1 into the area inside the GraphMargin margins. opposite flips it for Y because
    ''' screen Y grows downward. With a height of 149, 1 maps to 15 (top) and 0 maps to 134, which
    ''' is the x-axis line.
    ''' </summary>
    Public Function PositionPoint(percentage As Single, maxvalue As Integer, Optional ByVal opposite As Boolean = False) As Integer
        If opposite Then
            Return ((maxvalue - 2 * GraphMargin) * (1 - percentage)) + GraphMargin
        Else
            ' Example with width 315: 0.5 maps to 300 * 0.5 + 15 = 165. Values outside 0..1 land
            ' beyond the margins, which is why the band drawing clamps most of its inputs.
            Return ((maxvalue - 2 * GraphMargin) * percentage) + GraphMargin
        End If
    End Function

    ''' <summary>
    ''' Each Resize event schedules its own redraw one second later. Earlier pending redraws are not
    ''' cancelled, so a drag redraws once per Resize event.
    ''' </summary>
    Private Async Sub PictureBox1_Resize(sender As Object, e As EventArgs) Handles PictureBox1.Resize
        Await Task.Delay(1000)
        DrawOutputContourIllustration()
    End Sub

    ''' <summary>
    ''' Lists every physical input, 0 to AmountOfInputs − 1, as a possible start of a multichannel
    ''' range.
    ''' </summary>
    Private Sub RefreshInputsChannels()
        ComboBox1.Items.Clear()
        For i = 0 To Device.AmountOfInputs - 1
            ComboBox1.Items.Add(New InputLink With {.Number = i})
        Next
    End Sub

    ''' <summary>
    ''' Holds a 0-based input number and displays it 1-based. The combo boxes show ToString and read
    ''' Number back through late binding.
    ''' </summary>
    Private Class InputLink
        Public Number As Integer = 0
        Public Overrides Function ToString() As String
            Return "Input " & Number + 1
        End Function
    End Class

    ''' <summary>
    ''' ComboBox2 only offers inputs after the chosen start, so the end is always greater than the
    ''' start. With 8 inputs and Input 3 chosen, it offers Input 4 to Input 8. Setting Text
    ''' afterwards tries to keep the earlier end choice.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        'Update combobox2
        Dim previousSelection As String = ComboBox2.Text
        ComboBox2.Items.Clear()
        For i = ComboBox1.SelectedIndex + 1 To Device.AmountOfInputs - 1
            ComboBox2.Items.Add(New InputLink With {.Number = i})
        Next
        ComboBox2.Text = previousSelection

        OneInputSelect_Changed()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        OneInputSelect_Changed()
    End Sub

    Private Sub OneInputSelect_Changed()
        ' Both inputs must be chosen before Add can be judged. SelectedItem is read late-bound as
        ' an InputLink.
        If ComboBox1.SelectedItem Is Nothing Or ComboBox2.SelectedItem Is Nothing Then
            Label8.Text = "Select two inputs to make a multichannel input composed of all inputs in between."
        Else
            'Check if buttom 1 and 2 are compatible. If they are, update Label.
            For Each inp In Device.Inputs
                ' Single-channel inputs never block a new range; only existing multichannel inputs
                ' are checked.
                If inp.InputStart = inp.InputEnd Then Continue For
                'If a multichannel bank is already using these inputs, indicate that.
                If inp.Invades(ComboBox1.SelectedItem.Number, ComboBox2.SelectedItem.Number) Then
                    Label8.Text = "Can't make a Multichannel Input with Ins " & ComboBox1.SelectedItem.Number + 1 & " to " & ComboBox2.SelectedItem.Number + 1 & " because there is already an Input using ins " & inp.InputStart + 1 & " to " & inp.InputEnd + 1 & ". Delete it and try again."
                    Button4.Enabled = False
                    Exit Sub
                End If
            Next
            ' The count is inclusive: Input 3 to Input 6 is 5 − 2 + 1 = 4 channels.
            Label8.Text = "Click Add to make a Multichannel Input with Ins " & ComboBox1.SelectedItem.Number + 1 & " to " & ComboBox2.SelectedItem.Number + 1 & " (" & ComboBox2.SelectedItem.Number - ComboBox1.SelectedItem.Number + 1 & " channels)"
            Button4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Collects every input, mono ones included, that Invades reports for the chosen range, and
    ''' hands them to MergeInputs together. This depends on Button4 being enabled only when both
    ''' combos have a selection.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Check overrides
        Dim inputstomerge As New List(Of AudioMixer.AudioMixerInput)
        For Each inp In Device.Inputs
            If inp.Invades(ComboBox1.SelectedItem.Number, ComboBox2.SelectedItem.Number) Then
                inputstomerge.Add(inp)
            End If
        Next
        Device.MergeInputs(inputstomerge)
        RefreshMultichannelInputList()
        RefreshInputNames()
    End Sub

    ''' <summary>
    ''' Entries are added in MultichannelInputs order. Button10 relies on a list index matching the
    ''' same index in MultichannelInputs.
    ''' </summary>
    Private Sub RefreshMultichannelInputList()
        ListBox1.Items.Clear()
        For Each mi In Device.MultichannelInputs
            ListBox1.Items.Add("Input from " & mi.InputStart + 1 & " to " & mi.InputEnd + 1 & " (" & mi.InputEnd - mi.InputStart + 1 & " channels) : " & mi.Name)
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' A nonzero selection count converts to True, enabling the delete-selected button.
        Button10.Enabled = ListBox1.SelectedItems.Count
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim mics As List(Of AudioMixer.AudioMixerInput) = Device.MultichannelInputs
        If MsgBox("This will delete all your " & mics.Count & " Multichannel Inputs, making them all mono channels. Are you sure?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' Walks from the last entry to the first, so if ExpandInput removes entries from the same
        ' list, the entries not yet visited keep their indices.
        For i = mics.Count - 1 To 0 Step -1
            Device.ExpandInput(mics(i))
        Next
        ' The list is cleared directly because no multichannel inputs should remain.
        ListBox1.Items.Clear()
        RefreshInputNames()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If MsgBox("This will delete " & ListBox1.SelectedItems.Count & " selected Multichannel Inputs, making them all mono channels. Are you sure?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        ' SelectedIndices are in ascending order, so going from the highest down keeps the lower
        ' indices valid while MultichannelInputs is read again on each pass.
        For i = ListBox1.SelectedItems.Count - 1 To 0 Step -1
            Device.ExpandInput(Device.MultichannelInputs(ListBox1.SelectedIndices(i)))
        Next
        RefreshMultichannelInputList()
        RefreshInputNames()
    End Sub

    ''' <summary>
    ''' Regroups the inputs by source. Every multichannel input is expanded first. Then the mixer's
    ''' own inputs are scanned in order, and each run of consecutive inputs whose first connection
    ''' comes from the same source device is merged and named after that device.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim mics As List(Of AudioMixer.AudioMixerInput) = Device.MultichannelInputs

        'Warn the user that this will erase his current settings. If he's fine, proceed.
        If mics.Count Then If MsgBox("This will erase all your current Multichannel Inputs and create one Multichannel Input for each Device you have connected to this Mixer. Are you sure?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        'Restore all inputs to mono.
        For i = mics.Count - 1 To 0 Step -1
            Device.ExpandInput(mics(i))
        Next

        'Create inputs depending on connections
        For Each d In MainProject.OpenedProject.AudioSetup.Devices
            ' Matches the setup entry for this mixer by reference. Only the first match is
            ' processed, because of the Exit For below.
            If d.Device Is Device Then
                Dim lastaudiodevice As AudioDevice = Nothing
                ' Index where the current run of inputs from one source began.
                Dim lastaudioinputindex As Integer
                For n = 0 To d.Inputs.Count - 1
                    If d.Inputs(n).Connections.Count = 0 Then
                        If Not lastaudiodevice Is Nothing Then
                            ' A run is merged only if it has two or more inputs. If inputs 0 to 2
                            ' come from device A and input 3 is unconnected, then at n = 3 the
                            ' code merges 0 to 2 under A's name.
                            If lastaudioinputindex < n - 1 Then
                                Device.MergeInputs(lastaudioinputindex, n - 1).Name = lastaudiodevice.Name
                            End If
                            lastaudiodevice = Nothing
                            lastaudioinputindex = 0
                        End If
                    Else
                        If lastaudiodevice Is Nothing Then
                            lastaudiodevice = d.Inputs(n).Connections(0).SourceOutput.Device.Device
                            lastaudioinputindex = n
                        Else
                            ' Only the first connection of each input decides which source device
                            ' it belongs to.
                            If Not lastaudiodevice Is d.Inputs(n).Connections(0).SourceOutput.Device.Device Then
                                If lastaudioinputindex < n - 1 Then
                                    Device.MergeInputs(lastaudioinputindex, n - 1).Name = lastaudiodevice.Name
                                End If
                                lastaudiodevice = d.Inputs(n).Connections(0).SourceOutput.Device.Device
                                lastaudioinputindex = n
                            End If
                        End If
                    End If
                Next
                ' Closes a run that reaches the last input. With 8 inputs and inputs 5 to 7 from
                ' device B, the code merges 5 to 7 after the loop.
                If Not lastaudiodevice Is Nothing And lastaudioinputindex < d.Inputs.Count - 1 Then
                    Device.MergeInputs(lastaudioinputindex, d.Inputs.Count - 1).Name = lastaudiodevice.Name
                    lastaudiodevice = Nothing
                    lastaudioinputindex = 0
                End If
                Exit For
            End If
        Next
        RefreshMultichannelInputList()
        RefreshInputNames()
    End Sub

    ''' <summary>
    ''' Adds one row per Device.Inputs entry, showing its range, for example "In 3 to 6" or "In 3".
    ''' Tag keeps the input object so a label edit can rename it.
    ''' </summary>
    Public Sub RefreshInputNames()
        ListView1.Items.Clear()
        For Each ami In Device.Inputs
            Dim lv As ListViewItem = ListView1.Items.Add(ami.Name)
            lv.SubItems.Add("In " & ami.InputStart + 1 & IIf(ami.InputStart <> ami.InputEnd, " to " & ami.InputEnd + 1, ""))
            lv.Tag = ami
            lv = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Row 0 stands for all the main channels, and each later row i stands for output i +
    ''' AmountOfMainChannels. With two main channels the rows read "Out 1 to 2", "Out 3", "Out 4".
    ''' </summary>
    Public Sub RefreshOutputNames()
        ListView2.Items.Clear()
        For i = 0 To Device.OutputNames.Count - 1
            Dim lv As ListViewItem = ListView2.Items.Add(Device.OutputNames(i))
            If i = 0 Then
                lv.SubItems.Add("Out 1 to " & Device.AmountOfMainChannels)
            Else
                lv.SubItems.Add("Out " & i + Device.AmountOfMainChannels)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by both list views. The sender is late-bound, and editing starts only when exactly
    ''' one row is selected.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick, ListView2.MouseDoubleClick
        If sender.SelectedItems.Count = 1 Then
            sender.SelectedItems(0).BeginEdit()
        End If
    End Sub

    Private Sub ListView1_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ListView1.AfterLabelEdit
        ' Label is Nothing when the edit is cancelled, and the name is then left as it was.
        If e.Label Is Nothing Then Exit Sub
        ' Writes the new name into the input object stored in the row's Tag.
        ListView1.Items.Item(e.Item).Tag.Name = e.Label
    End Sub

    Private Sub ListView2_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ListView2.AfterLabelEdit
        If e.Label Is Nothing Then Exit Sub
        ' The row index equals the OutputNames index, because RefreshOutputNames adds rows in list
        ' order.
        Device.OutputNames(e.Item) = e.Label
    End Sub

End Class
