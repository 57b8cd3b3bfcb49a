''' <summary>
''' The output device's panel: name, audio mode, device, latency, volume, meter, ShowOnMainDesk and
''' the number of inputs. Choosing a device opens it and attaches the inputs.
''' </summary>
Public Class AudioOutputUI
    Inherits UserControl

    Public Device As AudioOutput
    Public Event DeviceNameChanged(Device As AudioDevice, NewName As String)
    Public Event DeviceInputNumberChanged(Device As AudioDevice, InputNumber As Integer)
    ''' <summary>
    ''' Starts True so the handlers below ignore the events raised while the constructor and Load
    ''' fill the controls; Load sets it True again while it copies the device's values in, so those
    ''' copies are not written back to the device.
    ''' </summary>
    Private bypass As Boolean = True

    Private ReadOnly Table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
    Private WithEvents NameBox As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents ModeBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Private WithEvents DeviceBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    ''' <summary>
    ''' NumericUpDown throws for a Value outside Minimum to Maximum, so Load needs Device.Latency
    ''' between 1 and 2000 ms and Device.AmountOfInputs between 1 and 64.
    ''' </summary>
    Private WithEvents LatencyBox As New NumericUpDown With {.Minimum = 1, .Maximum = 2000}
    Private WithEvents InputsBox As New NumericUpDown With {.Minimum = 1, .Maximum = 64}
    Private WithEvents ShowOnDeskBox As New CheckBox With {.Text = "Show on main desk", .AutoSize = True}
    Private WithEvents Fader1 As New Fader With {.Width = 50, .Height = 220}
    Private ReadOnly VuMeter1 As New VuMeter With {.Width = 20, .Height = 220}

    Public Sub New(device As AudioOutput)
        Me.Device = device
        ' The CType on the first item makes every tuple (String, Control), so the other controls
        ' fit in the same array; with two table columns each label and its control fill one row.
        For Each f In {("Name", CType(NameBox, Control)), ("Audio mode", ModeBox), ("Device", DeviceBox), ("Latency (ms)", LatencyBox), ("Inputs", InputsBox), ("", ShowOnDeskBox)}
            Table.Controls.Add(New Label With {.Text = f.Item1, .AutoSize = True, .Anchor = AnchorStyles.Left})
            Table.Controls.Add(f.Item2)
        Next
        Dim levels As New FlowLayoutPanel With {.AutoSize = True}
        levels.Controls.Add(Fader1)
        levels.Controls.Add(VuMeter1)
        Table.Controls.Add(levels)
        ' The fader and meter row spans both columns instead of taking the label column.
        Table.SetColumnSpan(levels, 2)
        Controls.Add(Table)
        ' The names are added in enum declaration order, so ModeBox.SelectedIndex equals the
        ' AudioModeList value; Load and the mode handler rely on this.
        ModeBox.Items.AddRange([Enum].GetNames(GetType(AudioOutput.AudioModeList)))
    End Sub

    Private Sub AudioOutputUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        bypass = True
        NameBox.Text = Device.Name
        LatencyBox.Value = Device.Latency
        InputsBox.Value = Device.AmountOfInputs
        ShowOnDeskBox.Checked = Device.ShowOnMainDesk
        ' Set before ListDevices, because ListDevices enumerates for ModeBox.SelectedIndex.
        ModeBox.SelectedIndex = Device.AudioMode
        ListDevices()
        ' After a failed open the device is not initialized, so a DeviceIndex of -1 never reaches
        ' SelectedIndex. Because bypass is still True, this selection does not reopen the device.
        If Device.IsInitialized AndAlso Device.DeviceIndex < DeviceBox.Items.Count Then DeviceBox.SelectedIndex = Device.DeviceIndex
        Fader1.ValueGain = Device.Volume
        Fader1.DisplayedName = Device.Name
        ' Meters is Nothing until the device's chain has been built once.
        VuMeter1.Meters = Device.Meters
        ' Registers the meter for live refreshes; Dispose unregisters it.
        InterfaceSystem.InterfaceSystem.RegisterComponent(VuMeter1)
        bypass = False
    End Sub

    Private Sub ListDevices()
        DeviceBox.Items.Clear()
        Try
            ' The selected index is passed as an AudioModeList. For WASAPI, enumerating also
            ' rebuilds the device's own endpoint list, so DeviceBox indexes line up with what
            ' DeviceIndex opens.
            DeviceBox.Items.AddRange(Device.EnumerateDevices(ModeBox.SelectedIndex).ToArray)
        Catch ex As Exception
            ' The Windows-only modes cannot list devices here.
        End Try
    End Sub

    Private Sub NameBox_TextChanged(sender As Object, e As EventArgs) Handles NameBox.TextChanged
        If bypass Then Return
        ' An emptied box gives the default name instead of an empty one.
        Dim NewName As String = If(NameBox.Text = "", "Untitled AudioOutput", NameBox.Text)
        Device.Name = NewName
        Fader1.DisplayedName = NewName
        RaiseEvent DeviceNameChanged(Device, NewName)
    End Sub

    Private Sub ModeBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ModeBox.SelectedIndexChanged
        If bypass Then Return
        ' Changing the mode does not reopen anything; the device changes only when an entry from
        ' the new list is picked.
        Device.AudioMode = ModeBox.SelectedIndex
        ListDevices()
    End Sub

    Private Sub DeviceBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DeviceBox.SelectedIndexChanged
        If bypass Then Return
        ' Latency is copied before DeviceIndex because the DeviceIndex setter reads it while
        ' building the device. ConnectInputs comes after, since it does nothing until the device
        ' is initialized.
        Device.Latency = LatencyBox.Value
        Device.DeviceIndex = DeviceBox.SelectedIndex
        Device.ConnectInputs()
        ' Read again because Init may have rebuilt the chain with a new meter.
        VuMeter1.Meters = Device.Meters
    End Sub

    Private Sub LatencyBox_ValueChanged(sender As Object, e As EventArgs) Handles LatencyBox.ValueChanged
        ' A new latency takes effect only when a device is next picked.
        If Not bypass Then Device.Latency = LatencyBox.Value
    End Sub

    Private Sub InputsBox_ValueChanged(sender As Object, e As EventArgs) Handles InputsBox.ValueChanged
        If bypass Then Return
        ' Only stored here; the mix is rebuilt with the new width at the next ConnectInputs, which
        ' compares it to the built channel count.
        Device.AmountOfInputs = InputsBox.Value
        RaiseEvent DeviceInputNumberChanged(Device, Device.AmountOfInputs)
    End Sub

    Private Sub ShowOnDeskBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowOnDeskBox.CheckedChanged
        If Not bypass Then Device.ShowOnMainDesk = ShowOnDeskBox.Checked
    End Sub

    Private Sub Fader1_ValueChanged(sender As Object, GainValue As Double) Handles Fader1.ValueChanged
        ' Setting Volume also raises the device's VolumeChanged.
        If Not bypass Then Device.Volume = GainValue
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Unregistered before disposal so the interface system stops refreshing a disposed meter.
        InterfaceSystem.InterfaceSystem.UnregisterComponent(VuMeter1)
        MyBase.Dispose(disposing)
    End Sub
End Class
