' Tracks repeated playback of one event and counts its passes; NextLoop decides whether another
' pass follows.
Imports DalnoVia.Engine

Namespace Engine
Public Class EventLooper

    Public EvtToLoop As Evt
    Public Instance As EventPlayingInstance
    Public NumberOfLoops As Integer
    Public CurrentLoopNumber As Integer = 1
    Public LoopStartTime As ULong
    Public PlayID As Integer

    Public Sub New(ByVal Evt As Evt, ByVal LoopEvent As Integer, ByVal LoopStartTime As ULong)
        EvtToLoop = Evt
        ' The play ID is copied here, so later playbacks of the same event do not change which one
        ' this looper tracks.
        PlayID = Evt.PlaybackInfo.PlayID
        NumberOfLoops = LoopEvent
        Me.LoopStartTime = LoopStartTime
    End Sub

    ''' <summary>
    ''' -1 loops forever, and 0 or 1 never repeats. With 3, successive calls move CurrentLoopNumber
    ''' from 1 to 2 and then 3, returning True each time, then to 4, returning False.
    ''' </summary>
    Public Function NextLoop() As Boolean
        Dim [continue] As Boolean = False

        If NumberOfLoops = -1 Then
            CurrentLoopNumber += 1
            [continue] = True
        Else
            If NumberOfLoops = 0 Or NumberOfLoops = 1 Then
                [continue] = False
            Else
                CurrentLoopNumber += 1
                If CurrentLoopNumber = NumberOfLoops + 1 Then
                    [continue] = False
                Else
                    [continue] = True
                End If
            End If
        End If

        Return [continue]
    End Function

    Public Sub Terminate()

        EventLoopers.Remove(Me)
        Finalize()

    End Sub

End Class
End Namespace
