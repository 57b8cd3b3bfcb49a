''' <summary>Fades and the fade editor, whose level box follows typing as well as text changes.</summary>
Public Class FadeEditorTests
    ''' <summary>Types a key into the editor's level box holding the text, as a user does.</summary>
    Private Shared Sub TypeLevel(editor As fadeeditor, text As String)
        editor.ToolStripTextBox2.Text = text
        editor.ToolStripTextBox2.Focus()
        Application.DoEvents()
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor.ToolStripTextBox2.TextBox, {New KeyPressEventArgs("5"c)})
    End Sub

    <Fact>
    Public Sub AKeyInTheFadeEditorsLevelBoxMovesTheSelectedPoint()
        Dim editor As New fadeeditor With {.Fade = New Fade}
        Dim host As New Form
        host.Controls.Add(editor)
        host.Show()
        editor.SelectedPoint = editor.Fade.BandList(0)
        TypeLevel(editor, "0.25")
        host.Close()
        Assert.Equal(0.25, editor.SelectedPoint.Y)
    End Sub

    <Fact>
    Public Sub AFlatFadeAndTheEditorsPointsKeepTheirCurve()
        Dim flat As New Fade With {.IsActuallyAFade = False}
        Assert.Equal(0.5, CDbl(flat.CalcProgress(0.3)), 6)

        Dim settings = DalnoVia.My.MySettings.Default
        Dim appFolder = settings.AppFolder
        settings.AppFolder = NewFolder() & "/"
        settings.FadeEditorShowGrid = False
        settings.FadeEditorShowDashedLines = False
        Dim editor As New fadeeditor With {.Fade = New Fade}
        Dim host As New Form
        host.Controls.Add(editor)
        host.Show()
        Application.DoEvents()
        settings.FadeEditorShowGrid = True
        settings.FadeEditorShowDashedLines = True
        Assert.False(editor.GridToolStripMenuItem.Checked)
        Assert.False(editor.DashedLinesToolStripMenuItem.Checked)

        ' A point added and deleted with the toolbar leaves the straight fade.
        editor.ToolStripButton2.PerformClick()
        editor.SelectedPoint = editor.Fade.BandList.First(Function(p) p.X > 0 And p.X < 1)
        editor.SelectedPoint.Y = 0.9
        editor.ToolStripButton3.PerformClick()
        Assert.Equal(2, editor.Fade.BandList.Count)
        Assert.Equal(CDbl(New Fade().CalcProgress(0.3)), CDbl(editor.Fade.CalcProgress(0.3)), 6)

        ' A template, saved and loaded, is left for a custom one by a new level.
        Answer("Rise")
        editor.ToolStripButton1.PerformClick()
        editor.SelectedPoint = editor.Fade.BandList(0)
        Dim template = editor.ToolStripDropDownButton2.DropDownItems.Cast(Of ToolStripItem).Last
        template.PerformClick()
        Assert.Null(editor.SelectedPoint)
        editor.SelectedPoint = editor.Fade.BandList(0)
        TypeLevel(editor, "0.5")
        host.Close()
        settings.AppFolder = appFolder
        Assert.Equal("Custom Template", editor.ToolStripDropDownButton2.Text)
    End Sub
End Class
