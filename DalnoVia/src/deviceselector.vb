' A user control that lets the user pick a device from a combo box, with an optional "<None>"
' entry at index 0. Setting DeviceType clears and rebuilds the list through RefreshDevices. Each
' change of selection raises DeviceChanged. The event carries Nothing for "<None>", or the device
' that Utils.FindDeviceFromString returns for the first word of the combo text. Set
' NoneIsSelectable before DeviceType, because the rebuild reads it to decide whether "<None>" is
' added.
Imports System.Data.Common
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports DalnoVia.Utility

Public Class deviceselector

    Public Enum DeviceTypes

        AudioPlayer    'Players, Reference to a file and a stream source

        AudioInput      'Virtual Devices which produces a live audio stream

        AudioMixer      'Mixes Audio Input Devices, to be used with the input setup window

        AudioFX        'Virutal Devices which does some processing to produced streams

        AudioOutput   ' Output to Wasapi Devices, Speakers or whatever
        AudioRecorder
    End Enum

    Public Property NoneIsSelectable As Boolean = False
    Public Property DeviceType() As DeviceTypes
        Get
            Return _DeviceType
        End Get
        Set(value As DeviceTypes)
            _DeviceType = value
            ' The list is rebuilt at once, so changing NoneIsSelectable afterwards has no effect
            ' until the next refresh.
            RefreshDevices()
        End Set
    End Property
    Private _DeviceType As DeviceTypes
    Public Event DeviceChanged(device As Device)

    Public Property SelectedDevice() As Device
        Get
            ' When "<None>" exists it is always item 0, so index 0 means no device and no lookup
            ' is made.
            If NoneIsSelectable And ComboBox1.SelectedIndex = 0 Then Return Nothing

            ' An empty list, or one holding only "<None>", yields Nothing.
            If (ComboBox1.Items.Count = 0) Or (ComboBox1.Items.Count = 1 And NoneIsSelectable) Then Return Nothing

            ' The lookup key is the text before the first space, so "Out1 Speakers" looks up
            ' "Out1".
            Return Utils.FindDeviceFromString(ComboBox1.Text.Split(" ")(0))
        End Get
        Set(value As Device)

            ' Assigning to an empty list is ignored.
            If ComboBox1.Items.Count = 0 Then Exit Property

            If (value Is Nothing) And NoneIsSelectable Then
                ComboBox1.SelectedIndex = 0
            ElseIf (value Is Nothing) And (NoneIsSelectable = False) Then
                ' Without a "<None>" entry, Nothing clears the selection instead of picking an
                ' item.
                ComboBox1.SelectedItem = Nothing
            Else

                For Each itm As String In ComboBox1.Items
                Next
            End If
        End Set
    End Property

    Sub New()

        InitializeComponent()

    End Sub

    Sub RefreshDevices(Optional SelectedDevice As Device = Nothing)

        ComboBox1.Items.Clear()

        If NoneIsSelectable Then ComboBox1.Items.Add("<None>")

        If SelectedDevice Is Nothing Then
            If ComboBox1.Items.Count > 0 Then
                ' Moving the index from -1 to 0 raises SelectedIndexChanged, which in turn raises
                ' DeviceChanged.
                ComboBox1.SelectedIndex = 0
            Else
                ComboBox1.SelectedItem = Nothing
            End If
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' This uses the same index-0 rule as the SelectedDevice getter.
        If NoneIsSelectable And ComboBox1.SelectedIndex = 0 Then
            RaiseEvent DeviceChanged(Nothing)
        Else
            RaiseEvent DeviceChanged(Utils.FindDeviceFromString(ComboBox1.Text.Split(" ")(0)))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'First: Check if we are a Audio Obeject Selector

        If DeviceType >= 100 Then 'Output List

            ' Types numbered 100 or above leave here without opening the audio setup window.
            Exit Sub
        End If

        InterfaceSystem.InterfaceSystem.OpenSetupTool(GetType(AudioSetupWindow))
    End Sub

    Private Function GetSelectedDevice() As Device
        If DeviceType < 100 Then


        End If
        Return Nothing
    End Function
End Class
