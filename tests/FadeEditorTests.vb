''' <summary>The fade editor's level box, which follows typing as well as text changes.</summary>
Public Class FadeEditorTests
    <Fact>
    Public Sub AKeyInTheFadeEditorsLevelBoxMovesTheSelectedPoint()
        Dim editor As New fadeeditor With {.Fade = New Fade}
        Dim host As New Form
        host.Controls.Add(editor)
        host.Show()
        editor.SelectedPoint = editor.Fade.BandList(0)
        editor.ToolStripTextBox2.Text = "0.25"
        editor.ToolStripTextBox2.Focus()
        Application.DoEvents()
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor.ToolStripTextBox2.TextBox, {New KeyPressEventArgs("5"c)})
        host.Close()
        Assert.Equal(0.25, editor.SelectedPoint.Y)
    End Sub
End Class
