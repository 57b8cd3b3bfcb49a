''' <summary>
''' The program's name and version.
''' </summary>
Public Class about
    Inherits Form

    Public Sub New()
        Text = "About"
        Size = New Size(320, 140)
        ' The label fills the form and centres two lines: the software name, then "Version"
        ' followed by the version setting.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                     .Text = My.Settings.SoftwareName & vbCrLf & "Version " & My.Settings.Version})
    End Sub
End Class
