' Snapshot of engine state at TimeOfReport: playing event instances, active loopers and the
' instances that just finished.
Namespace Engine
Public Class EngineStatus

    Public Property EventsPlaying As List(Of EventPlayingInstance) = New List(Of EventPlayingInstance)
    Public Property EventLoopers As List(Of EventLooper)
    Public Property TimeOfReport As ULong
    Public Property JustFinishedEvents As List(Of EventPlayingInstance)

End Class
End Namespace
