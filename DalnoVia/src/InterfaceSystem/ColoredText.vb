Namespace InterfaceSystem
''' <summary>
''' Holds an object to be displayed with a specific color.
''' </summary>
Public Class ColoredText
    Public Color As Drawing.Color
    Public Text As String

    ''' <summary>
    ''' Creates a new ColoredText. If color is nothing, color will be transparent (empty)
    ''' </summary>
    Public Sub New(ByVal Color As Object, ByVal Text As String)
        ' Color must be a Drawing.Color or Nothing. Nothing is stored as Color.Empty.
        If Color Is Nothing Then
            Me.Color = Drawing.Color.Empty
        Else
            Me.Color = Color
        End If
        Me.Text = Text
    End Sub

    ''' <summary>
    ''' Applies this ColoredText to a Label
    ''' </summary>
    Public Sub ApplyTo(Label As Label)
        Label.Text = Text
        ' A Color.Empty fore color makes the label fall back to its parent's fore color.
        Label.ForeColor = Color
    End Sub
End Class
End Namespace
