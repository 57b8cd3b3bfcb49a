' Provides a button for creating a new device. When DeviceType is "all" or empty, the button pops
' up a context menu that CreateInterface builds from the entries of Main's Devices menu. Otherwise
' it creates that one type directly. CreateInterface runs on Load and on each DeviceType change.
' CreateDevice maps a type string to a new object, may open its editor first, and then raises
' NewDeviceCreated with the object.
Imports System.ComponentModel

<DefaultEvent("NewDeviceCreated")> Public Class newdevice

    Event NewDeviceCreated(ByVal device As Device)
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private devtype As String = "all"
    Private Sub newdevice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CreateInterface()
    End Sub
    Public Sub CreateInterface()
        ' Clearing first keeps repeated calls from stacking duplicate menu entries.
        Me.ContextMenuStrip1.Items.Clear()
        For Each i As ToolStripItem In Main.DevicesToolStripMenuItem.DropDownItems
            ' Separators and other non-menu items are skipped, as are "All…" entries.
            If TypeOf (i) Is ToolStripMenuItem AndAlso Not i.Text.StartsWith("All") Then

                If DeviceType = "all" Or DeviceType = "" Then
                    Dim f As New ToolStripMenuItem
                    f.Text = Utility.Utils.PutToSingular(i.Text)
                    AddHandler f.Click, AddressOf newdevicefromcmenu
                    Me.ContextMenuStrip1.Items.Add(f)
                Else
                    ' In filtered mode no menu is built; the button is relabelled for the one
                    ' matching entry instead.
                    If Utility.Utils.DeviceNameToFilter(i.Text) = DeviceType Then
                        Button1.Text = "New " & Utility.Utils.PutToSingular(i.Text)
                    End If
                End If
            End If
        Next
        ' A narrow button always falls back to the generic label, overriding the specific one.
        If Button1.Size.Width < 120 Then
            Button1.Text = "New Device"
        End If
    End Sub

    Public Property DeviceType() As String
        Get
            Return devtype
        End Get
        Set(ByVal value As String)
            ' Lower-casing makes values like "AudioPlayer" match the lower-case cases in
            ' CreateDevice.
            If value = "AllDevice" Then value = "all"
            devtype = value.ToLower()
            CreateInterface()
        End Set
    End Property
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DeviceType = "" Or DeviceType = "all" Then
            Me.ContextMenuStrip1.Show(MousePosition)
        Else
            CreateDevice(DeviceType)
        End If
    End Sub
    Sub newdevicefromcmenu(ByVal sender As Object, ByVal e As EventArgs)
        ' Menu text is singular, so it is turned back into a filter string before creation.
        CreateDevice(Utility.Utils.DeviceNameToFilter(sender.Text))
    End Sub
    Sub CreateDevice(type As String)
        Dim created As Object
        Select Case type
            Case "audioplayer"
                created = New AudioPlayer()
            Case "audiooutput"
                created = New AudioOutput()
            Case Else
                ' Any unrecognised type string, including "all", yields an AudioPlayer.
                created = New AudioPlayer
        End Select

        ' created is Object, so ShowConfigurationWindow is late-bound; the editor opens before the
        ' event is raised.
        If Main.ShowEditorsWhenAddedToolStripMenuItem.Checked Then
            created.ShowConfigurationWindow()
        End If
        RaiseEvent NewDeviceCreated(created)
    End Sub

End Class
