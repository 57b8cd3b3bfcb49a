''' <summary>
''' Describes one media file on disk. Relocate records its path, its type judged by extension, its
''' size and last write time and, when NAudio can open it, its duration. Status then compares the
''' live file against those recorded values to report whether it is usable, missing, changed, of
''' unknown type or switched offline by the user through Online. CheckOnline refreshes Online from
''' file existence.
''' </summary>
Public Class Media

    Property Type As Types = Types.Unknown
    Property FilePath As String = ""
    Property Filename As String = ""
    Property Name As String = ""
    Property Length As ULong = 0 'Media length in milliseconds
    Property Extension As String = ""
    Property Online As Boolean = True
    Property Comment As String = ""

    ''' <summary>
    ''' Size and LastModificationDate are snapshots taken in Relocate that Status compares with the
    ''' live file.
    ''' </summary>
    Property Size As Long = 0
    Property LastModificationDate As Date

    Public Enum MediaStatus
        Online = 0
        FileDoesNotMatch = 1
        DoesNotExist = 3
        UnknownFormat = 4
        RequestedOffline = 5
    End Enum

    Public Enum Types
        Unknown = -1
        Audio = 0
        Video = 1
        Text = 2
        MIDI = 3
        Image = 4
    End Enum

    ''' <summary>
    ''' Existence is checked first, so a missing file reports DoesNotExist even when Online is
    ''' False. A changed size or write time only counts when the file is online and of a known type.
    ''' </summary>
    ReadOnly Property Status As MediaStatus
        Get
            If IO.File.Exists(FilePath) Then
                If Not Online Then
                    Return MediaStatus.RequestedOffline 'RequestedOffline deve essere chiesto tramite una routine, non andato a controllare definizione media dato che è un parametro utente
                ElseIf Type = Types.Unknown Then
                    Return MediaStatus.UnknownFormat
                ElseIf (Microsoft.VisualBasic.FileSystem.FileLen(FilePath) <> Size) Or (LastModificationDate <> IO.File.GetLastWriteTime(FilePath)) Then
                    'File not matching with database
                    Return MediaStatus.FileDoesNotMatch
                Else
                    Return MediaStatus.Online
                End If
            Else
                Return MediaStatus.DoesNotExist
            End If
        End Get
    End Property

    'Added for testing purposes only
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Name and Filename both come from GetFileName, differing only in its second argument. The
    ''' file must exist, since FileLen in Relocate throws otherwise.
    ''' </summary>
    Public Sub New(path As String)
        Name = Utility.Utils.GetFileName(path, False)
        Relocate(path)
    End Sub

    Public Sub Relocate(path As String)
        FilePath = path
        Filename = Utility.Utils.GetFileName(path, True)

        Extension = Utility.Utils.GetExtension(FilePath)
        ' Contains compares case-sensitively against these upper-case names.
        If {"JPG", "JPEG", "BMP", "PNG", "TIFF", "WMF", "GIF"}.Contains(Extension) Then
            Type = Types.Image
        ElseIf {"AVI", "WMV", "MP4", "MPEG", "3GP", "MKV"}.Contains(Extension) Then
            Type = Types.Video
        ElseIf {"MP3", "WMA", "AAC", "WAV", "FLAC", "M4A", "OGG"}.Contains(Extension) Then
            Type = Types.Audio
        ElseIf Extension = "TXT" Then
            Type = Types.Text
        ElseIf Extension = "MID" Then
            Type = Types.MIDI
        Else
            Type = Types.Unknown
        End If

        Size = Microsoft.VisualBasic.FileSystem.FileLen(path)
        LastModificationDate = IO.File.GetLastWriteTime(path)
        ' The length in milliseconds, for the formats NAudio can read here.
        Try
            ' Any failure to open the file is swallowed, so Length keeps its previous value, 0 on
            ' a new object. The Double milliseconds are rounded into the ULong.
            Using reader As New NAudio.Wave.AudioFileReader(path)
                Length = reader.TotalTime.TotalMilliseconds
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Once Online is False this method returns False without checking the disk, so only an outside
    ''' assignment to Online brings it back.
    ''' </summary>
    Public Function CheckOnline() As Boolean
        If Online Then
            'Check if file exists
            Online = IO.File.Exists(FilePath)
            Return Online
        Else
            Return False
        End If
    End Function

End Class
