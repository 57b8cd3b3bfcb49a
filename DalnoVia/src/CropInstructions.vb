''' <summary>
''' Holds four crop margins, all zero by default, and whether to crop the file, the screen or both.
''' </summary>
Public Class CropInstructions
    Public Property Top As Integer = 0
    Public Property Left As Integer = 0
    Public Property Right As Integer = 0
    Public Property Bottom As Integer = 0

    Public Enum CropWays
        CropFile
        CropScreen
        CropBoth
    End Enum
    Public Property CropWay As CropWays = CropWays.CropFile
End Class
