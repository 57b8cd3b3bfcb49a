Imports System.CodeDom.Compiler
Public Class Ytdl
    ''' <summary>
    ''' Executable file name is a constant, so it can be read as Ytdl.YtdlName without an instance.
    ''' </summary>
    Public Const YtdlName As String = "youtube-dl.exe"
    Dim thread As System.Threading.Thread

    Public Property Url As String = ""
    Public Property Name As String = ""
    Public Property Destination As String = ""
    Public Property FileName As String = ""

    Public Property OutputFormatType As OutputFormatTypes

    ''' <summary>
    ''' Only Url is set here; the other string properties stay empty and OutputFormatType starts as
    ''' AudioOnly, the enum's zero value.
    ''' </summary>
    Public Sub New(videoUrl As String)
        Url = videoUrl
    End Sub

    Public Enum OutputFormatTypes
        AudioOnly = 0
        VideoAndAudio = 1
    End Enum
End Class
