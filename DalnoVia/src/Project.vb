''' <summary>
''' Holds one project's name, file path, event lists, media, start behaviour, version numbers and
''' audio setup. The constructor adds an event list named "Main" and makes it the start list, so a
''' new project begins with one list.
''' </summary>
Public Class Project

    Public Enum StartModes
        StartInEditMode = 0
        StartInLiveMode = 1
        StartInLiveModeAndArm = 2
        StartInLiveModeAndPlayFirstEvent = 3
    End Enum

    Property Name As String = DefaultName
    Property FilePath As String = ""

    Property EventLists As New List(Of EvtList)
    Property MediaList As New List(Of Media)

    Property Edited As Boolean = False


    Property StartMode As StartModes = StartModes.StartInEditMode
    ''' <summary>
    ''' Points at an entry of EventLists. The constructor sets it to the "Main" list.
    ''' </summary>
    Property StartEventList As EvtList = Nothing


    Property Version As Integer = 1
    Property SoftwareVersion As Integer = 1000000


    Property AudioSetup As New Setup.Audio.AudioSetup

    Public Const DefaultName As String = "Untitled Project"
    Public Sub New()
        Dim M As New EvtList
        M.Name = "Main"
        EventLists.Add(M)
        StartEventList = M
    End Sub

End Class
