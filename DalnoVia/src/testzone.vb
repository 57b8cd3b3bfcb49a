''' <summary>
''' Each Button1 click creates a new ChannelStrip and adds it to MixingDesk1.
''' </summary>
Public Class testzone
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MixingDesk1.Add(New ChannelStrip)
    End Sub

End Class
