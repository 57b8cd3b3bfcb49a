''' <summary>
''' Shows a colour; a click opens the colour dialog and raises ColorChanged with the colour picked.
''' </summary>
Public Class colorchooser
    Inherits UserControl

    Public Event ColorChanged(color As Color)
    Private WithEvents Swatch As New Button With {.Dock = DockStyle.Fill, .FlatStyle = FlatStyle.Flat}

    Public Sub New()
        Controls.Add(Swatch)
    End Sub

    Public Property Color As Color
        Get
            Return Swatch.BackColor
        End Get
        Set(value As Color)
            Swatch.BackColor = value
        End Set
    End Property

    Private Sub Swatch_Click(sender As Object, e As EventArgs) Handles Swatch.Click
        Using dialog As New ColorDialog With {.Color = Color}
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Color = dialog.Color
            RaiseEvent ColorChanged(Color)
        End Using
    End Sub
End Class
