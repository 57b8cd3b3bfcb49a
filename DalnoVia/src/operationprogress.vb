''' <summary>
''' Shows the progress of a series of operations as a bar and "n / total". The caller loops on the
''' UI thread, so each step refreshes the window itself; it closes after the last one.
''' </summary>
Public Class operationprogress
    Inherits Form

    Private ReadOnly Bar As New ProgressBar With {.Dock = DockStyle.Top}
    Private ReadOnly Count As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New(total As Integer, done As Integer)
        Text = "Operation in progress"
        Size = New Size(360, 110)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Controls.Add(Count)
        Controls.Add(Bar)
        Bar.Maximum = total
        Bar.Value = Math.Min(done, total)
        AddHandler Shown, Sub() ShowProgress()
    End Sub

    Public Sub NextOperation()
        Bar.Value = Math.Min(Bar.Value + 1, Bar.Maximum)
        ShowProgress()
    End Sub

    Private Sub ShowProgress()
        Count.Text = Bar.Value & " / " & Bar.Maximum
        Refresh()
        If Bar.Value >= Bar.Maximum Then Close()
    End Sub
End Class
