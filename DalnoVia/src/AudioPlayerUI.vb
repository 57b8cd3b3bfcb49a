''' <summary>
''' Edits one AudioPlayer in a form. Load copies the device's name, output count, desk visibility,
''' volume, mode and meters into the controls, and each change handler writes the edited value back
''' to the device. The shared bypass flag stays true from construction until Load finishes, so the
''' handlers ignore the control values being filled in by code. Name and output-count changes are
''' also sent to listeners through the two events.
''' </summary>
Public Class AudioPlayerUI
    Public Device As AudioPlayer
    Public Event DeviceNameChanged(Device As AudioPlayer, NewName As String)
    Public Event DeviceOutputNumberChanged(Device As AudioPlayer, NewNumber As Integer)
    ''' <summary>
    ''' Starts true so that change events raised while the designer and Load set the controls do not
    ''' write back to Device.
    ''' </summary>
    Private bypass As Boolean = True
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub


    Public Sub New(Device As AudioPlayer)

        Me.Device = Device
        InitializeComponent()


    End Sub

    Private Sub AudioPlayerUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        bypass = True

        'initialize form with audio player data
        TextBox1.Text = Device.Name

        NumericUpDown1.Value = Device.AmountOfOutputs

        CheckBox1.Checked = Device.ShowOnMainDesk

        Fader1.ValueGain = Device.Volume

        Fader1.DisplayedName = Device.Name

        ' The combo index is used directly as the mode value, so the item order in ComboBox1 must
        ' match the AudioPlayerModes numbering.
        ComboBox1.SelectedIndex = Device.Mode

        RefreshModeHelpLabel()

        VuMeter1.Meters = Device.Meters

        InterfaceSystem.InterfaceSystem.RegisterComponent(VuMeter1)
        ' bypass is cleared only after every control is filled, so none of the assignments above
        ' writes back to the device or raises an event.
        bypass = False

    End Sub

    Private Sub RefreshModeHelpLabel()
        ' An index that matches none of the three modes leaves Label5 unchanged.
        Select Case ComboBox1.SelectedIndex
            Case AudioPlayer.AudioPlayerModes.MultiInstance
                Label5.Text =
                      "The AudioPlayer handles multiple Play Audio actions at the same time. All played files are mixed into the same stream before output."
            Case AudioPlayer.AudioPlayerModes.SingleWithStopAtPlay
                Label5.Text =
                      "The AudioPlayer handles one Play Audio action and allows for another Action to Preload its file. When the second file is played, any file currently playing will be stopped."
            Case AudioPlayer.AudioPlayerModes.SingleWithStopAtLoad
                Label5.Text =
                      "The AudioPlayer handles one Play Audio. Any other action preloading on this device will stop playback."
        End Select


    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If bypass Then Return
        ' If the box is cleared, the device gets "Untitled AudioPlayer" as its name while the box
        ' itself stays empty.
        Dim NewName As String = IIf(TextBox1.Text = "", "Untitled AudioPlayer", TextBox1.Text)
        Device.Name = NewName
        Fader1.DisplayedName = NewName
        RaiseEvent DeviceNameChanged(Device, NewName)
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If bypass Then Return
        ' An increase applies at once, but a decrease needs confirmation.
        If Device.AmountOfOutputs < NumericUpDown1.Value Then
            'increase
            Device.AmountOfOutputs = NumericUpDown1.Value

        ElseIf Device.AmountOfOutputs > NumericUpDown1.Value Then
            'decrease
            If MsgBox("Reduce outputs number ? Are you sure ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' The box goes back to the device's count.
                bypass = True : NumericUpDown1.Value = Device.AmountOfOutputs : bypass = False
                Return
            End If
            Device.AmountOfOutputs = NumericUpDown1.Value
        End If
        ' This runs after an increase or a confirmed decrease, for example going from 4 to 2
        ' raises the event with 2 and then calls Reset. Declining returns earlier and skips both.
        RaiseEvent DeviceOutputNumberChanged(Device, Device.AmountOfOutputs)
        Device.Reset()
    End Sub

    Private Sub Fader1_ValueChanged(sender As Object, GainValue As Double) Handles Fader1.ValueChanged
        If bypass Then Return
        Device.Volume = GainValue
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If bypass Then Return
        Device.Mode = ComboBox1.SelectedIndex
        RefreshModeHelpLabel()
    End Sub
End Class
