''' <summary>
''' One strip of the mixing desk: fader, meter, pan, width, mute, solo and polarity of one mixer
''' input. Works with Input or Mixer still Nothing.
''' </summary>
Public Class ChannelStrip
    Inherits UserControl
    Implements InterfaceSystem.IInterfaceSystemComponent

    ''' <summary>
    ''' Used only for solo; it is set apart from Input, and a strip without it cannot solo.
    ''' </summary>
    Public Property Mixer As AudioMixer
    Private _Input As AudioMixer.AudioMixerInput
    ''' <summary>
    ''' Cleared at the end of the constructor. The Input setter and RefreshLiveInterface set it
    ''' while they write controls, so those writes are not sent back to the input or mixer.
    ''' </summary>
    Private bypass As Boolean = True

    Private ReadOnly Layout As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
    Private ReadOnly NameLabel As New Label With {.Width = 48, .ForeColor = Color.White}
    ''' <summary>
    ''' Trackbar values map to Pan by dividing by 100, so 0 to 100 gives 0 to 1, and the starting 50
    ''' gives 0.5.
    ''' </summary>
    Private WithEvents PanBar As New TrackBar With {.Width = 48, .Minimum = 0, .Maximum = 100, .Value = 50, .TickStyle = TickStyle.None}
    ''' <summary>
    ''' Same mapping as PanBar: a value of 30 gives a Width of 0.3.
    ''' </summary>
    Private WithEvents WidthBar As New TrackBar With {.Width = 48, .Minimum = 0, .Maximum = 100, .TickStyle = TickStyle.None}
    Private WithEvents MuteBox As New CheckBox With {.Text = "M", .Appearance = Appearance.Button, .Width = 48}
    Private WithEvents SoloBox As New CheckBox With {.Text = "S", .Appearance = Appearance.Button, .Width = 48}
    Private WithEvents PolarityBox As New CheckBox With {.Text = "Ø", .Appearance = Appearance.Button, .Width = 48}
    ' The fader's knob reaches 44 px; fader and meter sit side by side without margins.
    Private ReadOnly Levels As New FlowLayoutPanel With {.Width = 56, .Height = 200, .Margin = New Padding(0)}
    ''' <summary>
    ''' The fader's own meter is off because VuMeter1 sits beside it.
    ''' </summary>
    Private WithEvents Fader1 As New Fader With {.Width = 44, .Height = 200, .DisplayVumeter = False, .Margin = New Padding(0)}
    Private ReadOnly VuMeter1 As New VuMeter With {.Width = 10, .Height = 200, .Margin = New Padding(0)}

    Public Sub New()
        MinimumSize = New Size(58, 0)
        Width = 58
        Levels.Controls.AddRange({Fader1, VuMeter1})
        Layout.Controls.AddRange({NameLabel, PanBar, WidthBar, MuteBox, SoloBox, PolarityBox, Levels})
        Controls.Add(Layout)
        ' Registered from construction so it takes part in live refreshes; Dispose unregisters it.
        InterfaceSystem.InterfaceSystem.RegisterComponent(Me)
        bypass = False
    End Sub

    Public Property DisplayedName As String
        Get
            Return NameLabel.Text
        End Get
        Set(value As String)
            NameLabel.Text = value
            Fader1.DisplayedName = value
        End Set
    End Property

    Public Property Input As AudioMixer.AudioMixerInput
        Get
            Return _Input
        End Get
        Set(value As AudioMixer.AudioMixerInput)
            _Input = value
            ' Nothing leaves the controls as they were; the handlers then do nothing because Input
            ' is Nothing.
            If value Is Nothing Then Exit Property
            bypass = True
            Fader1.ValueGain = value.Volume
            ' Pan and Width are scaled back to trackbar steps: a Pan of 0.25 shows as 25. A value
            ' whose product falls outside 0 to 100 makes the trackbar throw.
            PanBar.Value = CInt(value.Pan * 100)
            WidthBar.Value = CInt(value.Width * 100)
            MuteBox.Checked = value.Mute
            PolarityBox.Checked = value.ReversePolarity
            SoloBox.Checked = value.Mixer IsNot Nothing AndAlso value.Mixer.Solo Is value
            ' Pan needs more than one main channel; width also needs an input with more than one
            ' channel.
            PanBar.Enabled = value.Mixer IsNot Nothing AndAlso value.Mixer.AmountOfMainChannels > 1
            WidthBar.Enabled = PanBar.Enabled AndAlso value.Channels > 1
            bypass = False
        End Set
    End Property

    Private Sub Fader1_ValueChanged(sender As Object, GainValue As Double) Handles Fader1.ValueChanged
        If Not bypass AndAlso Input IsNot Nothing Then Input.Volume = GainValue
    End Sub

    Private Sub PanBar_ValueChanged(sender As Object, e As EventArgs) Handles PanBar.ValueChanged
        If Not bypass AndAlso Input IsNot Nothing Then Input.Pan = PanBar.Value / 100
    End Sub

    Private Sub WidthBar_ValueChanged(sender As Object, e As EventArgs) Handles WidthBar.ValueChanged
        If Not bypass AndAlso Input IsNot Nothing Then Input.Width = WidthBar.Value / 100
    End Sub

    Private Sub MuteBox_CheckedChanged(sender As Object, e As EventArgs) Handles MuteBox.CheckedChanged
        If Not bypass AndAlso Input IsNot Nothing Then Input.Mute = MuteBox.Checked
    End Sub

    Private Sub PolarityBox_CheckedChanged(sender As Object, e As EventArgs) Handles PolarityBox.CheckedChanged
        If Not bypass AndAlso Input IsNot Nothing Then Input.ReversePolarity = PolarityBox.Checked
    End Sub

    Private Sub SoloBox_CheckedChanged(sender As Object, e As EventArgs) Handles SoloBox.CheckedChanged
        If bypass OrElse Mixer Is Nothing OrElse Input Is Nothing Then Exit Sub
        ' Mixer.Solo holds one input, so checking this strip replaces any other strip's solo, and
        ' unchecking clears solo altogether. The other strips' boxes follow at their next live
        ' refresh.
        Mixer.Solo = If(SoloBox.Checked, Input, Nothing)
    End Sub

    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    ''' <summary>
    ''' Only live updates are wanted, so ModificationDone stays empty.
    ''' </summary>
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    ''' <summary>Every reconnect makes a new meter, so it is read again at each refresh.</summary>
    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        If Input IsNot Nothing Then VuMeter1.Meters = Input.Meters
        VuMeter1.RefreshLiveInterface(Status)
        ' Brings the box in line when another strip took or cleared the solo; bypass keeps the
        ' change from being written back to the mixer.
        If Mixer IsNot Nothing AndAlso SoloBox.Checked <> (Mixer.Solo Is Input) Then
            bypass = True
            SoloBox.Checked = Mixer.Solo Is Input
            bypass = False
        End If
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        InterfaceSystem.InterfaceSystem.UnregisterComponent(Me)
        MyBase.Dispose(disposing)
    End Sub
End Class
