<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainWindowTests
    <Fact>
    Public Sub TheMainWindowOpensWithItsToolbox()
        Dim window As New Main
        window.Show()
        Application.DoEvents()
        Assert.Same(window, InterfaceSystem.InterfaceSystem.MainForm)
        Assert.Contains(window.SplitContainer1.Panel2.Controls.OfType(Of Docker), Function(d) d.Visible)
        InterfaceSystem.InterfaceSystem.MainForm = Nothing
        window.Close()
    End Sub
End Class
