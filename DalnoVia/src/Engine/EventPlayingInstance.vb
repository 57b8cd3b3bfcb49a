' Models one playback of an event and of each of its actions, placing a time in the pre-roll,
' playing, post-roll or played phase and measuring how far into that phase it is. Event instances
' work from the stored PlayAt plus the event's PreRoll, Length and PostRoll. Action instances work
' from the action's signed offset from now. In both, the progress and percentage methods call
' Status first and then measure within the phase it returns.
Imports DalnoVia.Engine

Namespace Engine
Public Class EventPlayingInstance

    Public Property Evt As Evt
    Public Property PlayID As Integer
    Public Property ActionsInstances As List(Of ActionPlayingInstance) = New List(Of ActionPlayingInstance)

    ''' <summary>
    ''' Looked up by the play ID captured at construction, so it keeps reading this playback even
    ''' after the event starts another.
    ''' </summary>
    Public ReadOnly Property PlaybackInfo As PlaybackInfo
        Get
            Return Evt.PlaybackInfo.GetPlayBackInfo(PlayID)
        End Get
    End Property

    Public Sub New(ByVal Evt As Evt)
        Me.Evt = Evt
        PlayID = Evt.PlaybackInfo.PlayID
    End Sub

    Public Enum StatusOfPlaying
        NotYetStarted
        InPreRoll
        Playing
        InPostRoll
        Played
    End Enum

    ''' <summary>
    ''' The phases are tested in order. With PlayAt 1000, PreRoll 200, Length 500 and PostRoll 100,
    ''' time 1100 is pre-roll, 1200 to 1699 is playing and 1700 to 1799 is post-roll.
    ''' </summary>
    Public Function Status(ByVal Time As ULong) As StatusOfPlaying

        If Time < PlaybackInfo.PlayAt + Evt.PreRoll Then
            Return StatusOfPlaying.InPreRoll
        ElseIf Time < PlaybackInfo.PlayAt + Evt.PreRoll + Evt.Length Then
            Return StatusOfPlaying.Playing
        ElseIf Time < PlaybackInfo.PlayAt + Evt.PreRoll + Evt.Length + Evt.PostRoll Then
            Return StatusOfPlaying.InPostRoll
        ElseIf Time > PlaybackInfo.PlayAt + Evt.PreRoll + Evt.Length + Evt.PostRoll Then 'Not quite sure if Time < playat + evt.length is because the evt is ending
            Return StatusOfPlaying.Played
        Else
            Return StatusOfPlaying.NotYetStarted
        End If
    End Function

    ''' <summary>
    ''' Gives the time elapsed inside the current phase, so with the numbers above, time 1300 is 100
    ''' into playing; other phases give 0.
    ''' </summary>
    Public Function ProgressOfStatusStep(ByVal Time As ULong) As Long

        Select Case Status(Time)
            Case StatusOfPlaying.InPreRoll
                Return (Time - PlaybackInfo.PlayAt)
            Case StatusOfPlaying.Playing
                Return (Time - PlaybackInfo.PlayAt - Evt.PreRoll)
            Case StatusOfPlaying.InPostRoll
                Return (Time - PlaybackInfo.PlayAt - Evt.PreRoll - Evt.Length)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Divides that elapsed time by the phase's length, so 1300 gives 100 / 500 = 0.2. A
    ''' zero-length phase returns 0 instead of dividing by zero.
    ''' </summary>
    Public Function PercentageOfStatusStep(ByVal Time As ULong) As Decimal
        Select Case Status(Time)
            Case StatusOfPlaying.InPreRoll
                If Evt.PreRoll = 0D Then Return 0
                Return CDec(Time - PlaybackInfo.PlayAt) / Evt.PreRoll
            Case StatusOfPlaying.Playing
                If Evt.Length = 0D Then Return 0
                Return CDec(Time - PlaybackInfo.PlayAt - Evt.PreRoll) / Evt.Length
            Case StatusOfPlaying.InPostRoll
                If Evt.PostRoll = 0D Then Return 0
                Return CDec(Time - PlaybackInfo.PlayAt - Evt.PreRoll - Evt.Length) / Evt.PostRoll
            Case Else
                Return 0
        End Select
    End Function

End Class

''' <summary>
''' Ties one action to the event playback it belongs to; its play ID and playback info come from
''' that event instance.
''' </summary>
Public Class ActionPlayingInstance

    Public Property Action As Actions.Action
    Public Property EventInstance As EventPlayingInstance

    Public ReadOnly Property PlayID As Integer
        Get
            Return EventInstance.PlayID
        End Get
    End Property

    Public ReadOnly Property PlaybackInfo As PlaybackInfo
        Get
            Return EventInstance.PlaybackInfo.GetPlayBackInfo(PlayID)
        End Get
    End Property

    Public Sub New(ByVal EventInstance As EventPlayingInstance, ByVal Action As Actions.Action)
        Me.EventInstance = EventInstance
        Me.Action = Action
    End Sub

    ''' <summary>
    ''' Asks the action's GetPos for this event instance's offset at the current clock. Status
    ''' treats positive values as time left before the action starts and negative values as time
    ''' since it started.
    ''' </summary>
    Public ReadOnly Property DelayFromNow As Long
        Get
            Return Action.GetPos(EventInstance, WhatTimeIsIt)
        End Get
    End Property

    ''' <summary>
    ''' With PreRoll 100, Length 400 and PostRoll 50, an offset above 100 is not started, 100 down
    ''' to 1 is pre-roll, 0 to -399 is playing, -400 to -449 is post-roll, and below -450 is played.
    ''' </summary>
    Public Function Status(ByVal Time As ULong) As EventPlayingInstance.StatusOfPlaying

        Dim relativepos = DelayFromNow

        If -relativepos < -Action.PreRoll Then
            Return EventPlayingInstance.StatusOfPlaying.NotYetStarted
        ElseIf -relativepos < 0 Then
            Return EventPlayingInstance.StatusOfPlaying.InPreRoll
        ElseIf -relativepos < Action.Length Then
            Return EventPlayingInstance.StatusOfPlaying.Playing
        ElseIf -relativepos < Action.Length + Action.PostRoll Then
            Return EventPlayingInstance.StatusOfPlaying.InPostRoll
        ElseIf -relativepos > Action.Length + Action.PostRoll Then
            Return EventPlayingInstance.StatusOfPlaying.Played
        Else
            Return EventPlayingInstance.StatusOfPlaying.NotYetStarted
        End If

    End Function

    ''' <summary>
    ''' With PreRoll 100, offset 40 gives 60 into pre-roll. While playing, the result is the time
    ''' since the start; in post-roll it is the time since Length ended.
    ''' </summary>
    Public Function ProgressOfStatusStep(ByVal Time As ULong) As Long

        Select Case Status(Time)
            Case EventPlayingInstance.StatusOfPlaying.InPreRoll
                Return CType(Action.PreRoll - DelayFromNow, Long)
            Case EventPlayingInstance.StatusOfPlaying.Playing
                Return -DelayFromNow
            Case EventPlayingInstance.StatusOfPlaying.InPostRoll
                Return CType(-DelayFromNow - Action.Length, Long)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Offset 40 gives 0.6, and offset -100 with Length 400 gives 0.25. A zero-length phase returns
    ''' 0.
    ''' </summary>
    Public Function PercentageOfStatusStep(ByVal Time As ULong) As Decimal
        Select Case Status(Time)
            Case EventPlayingInstance.StatusOfPlaying.InPreRoll
                If Action.PreRoll = 0D Then Return 0
                Return (Action.PreRoll - DelayFromNow) / Action.PreRoll
            Case EventPlayingInstance.StatusOfPlaying.Playing
                If Action.Length = 0D Then Return 0
                Return CDec(-DelayFromNow) / Action.Length
            Case EventPlayingInstance.StatusOfPlaying.InPostRoll
                If Action.PostRoll = 0D Then Return 0
                Return (-DelayFromNow - Action.Length) / Action.PostRoll
            Case Else
                Return 0
        End Select
    End Function

End Class
End Namespace
