''' <summary>
''' Routes clicks on all four labels into one shared handler, whose body is empty.
''' </summary>
Public Class softwaresettings

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click, Label4.Click, Label3.Click, Label2.Click

    End Sub
End Class
