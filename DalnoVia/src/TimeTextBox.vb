''' <summary>
''' Text box whose menu switches the shared TempoEdition setting between time and tempo entry.
''' </summary>
Public Class TimeTextBox
    Inherits TextBox
    Private CMenu As ContextMenuStrip

    Public Sub New()
        MyBase.New()

        CMenu = New ContextMenuStrip()
        AddHandler CMenu.Items.Add("Time").Click, AddressOf CMenuClick
        AddHandler CMenu.Items.Add("Tempo").Click, AddressOf CMenuClick

        ContextMenuStrip = CMenu

        AddHandler CMenu.Opened, AddressOf CMenu_DropDownOpen
    End Sub

    Private Sub CMenu_DropDownOpen(sender As Object, e As EventArgs)
        ' Checks are refreshed on every opening, so they follow the setting even when it changed
        ' elsewhere.
        CType(CMenu.Items(0), ToolStripMenuItem).Checked = Not My.Settings.TempoEdition
        CType(CMenu.Items(1), ToolStripMenuItem).Checked = My.Settings.TempoEdition
    End Sub

    Private Sub CMenuClick(sender As Object, e As EventArgs)
        ' Index 0 is "Time" and any other index means tempo, which relies on the add order in the
        ' constructor.
        My.Settings.TempoEdition = CMenu.Items.IndexOf(CType(sender, ToolStripItem)) <> 0
    End Sub


    Private Sub Me_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        Me.SelectAll() 'On Entree je selectionne tout
    End Sub

    Private Sub Me_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LostFocus
        'On Sort
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        'On Tape une touche
        If e.KeyCode = Keys.Enter Then
            'si c'est entree je
        End If
    End Sub

    Private Sub Me_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        ' The menu opens on a right click; a left one places the caret or selects text.
        If e.Button = MouseButtons.Right Then CMenu.Show(MousePosition)
    End Sub

End Class
