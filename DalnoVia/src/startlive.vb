''' <summary>
''' Form whose constructor only runs the designer's InitializeComponent.
''' </summary>
Public Class startlive
    Public Sub New()
        InitializeComponent()

    End Sub
End Class
