''' <summary>
''' Lists the opened project's devices of the kind named by devicefilter ("all" for every kind).
''' </summary>
Public Class devices
    Inherits Form

    Public Property devicefilter As String = "all"
    Private ReadOnly List As New ListView With {.Dock = DockStyle.Fill, .View = View.List}

    Public Sub New()
        Size = New Size(400, 300)
        Controls.Add(List)
    End Sub

    Private Sub devices_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each dc In MainProject.OpenedProject.AudioSetup.Devices
            If devicefilter = "all" OrElse dc.Device.GetType.Name.ToLower = devicefilter Then List.Items.Add(dc.Device.Name)
        Next
    End Sub
End Class
