''' <summary>
''' The configuration window of a video player. Nothing hands it a player yet, so it is an empty
''' window.
''' </summary>
Public Class videoplayerui
    Inherits Form

    Public Sub New()
        Text = "Video player"
    End Sub
End Class
