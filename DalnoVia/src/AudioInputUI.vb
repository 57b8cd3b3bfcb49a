''' <summary>
''' The input device's panel. The audio setup hands it no device, so it only says what it is.
''' </summary>
Public Class AudioInputUI
    Inherits UserControl

    Public Sub New()
        Controls.Add(New Label With {.Text = "Audio input: a sound-card input, fed into the setup through its output.", .Dock = DockStyle.Fill, .ForeColor = Color.White})
    End Sub
End Class
