Namespace Engine
Module Engine

    Private mastertimer As New Multimedia.Timer With {.Period = 1, .Resolution = 1, .Mode = Multimedia.TimerMode.Periodic}

    'Storing upcoming events
    Private NextActions As New List(Of DelayedAction)
    Private PlannedFlagRaises As New List(Of DelayedFlagRaise)
    Private NextCustomEvents As New List(Of DelayedCustomEvent)
    Friend ReadOnly QueuesLock As New Object

#Region "Events"
    '======================================================================================================================================================
    'Events raised by the engine
    '======================================================================================================================================================
    Event RefreshInterface(time As ULong) 'Used to build the timeline view
    Event Benchmark(time As Integer)
    Event EventPreloaded(Evt As Evt, timebase As ULong) 'Sent when an event is preloading (even if it does cost 0ms)
    Event EventPlaying(Evt As EventPlayingInstance, timebase As ULong)
    Event EventFinished(Evt As EventPlayingInstance, timebase As ULong) 'Not sent by terminating instance of event when looping
    Event Event0(returnvalue As Object)
    Event Event1(returnvalue As Object)
    Event Event2(returnvalue As Object)
    Event Event3(returnvalue As Object)
    Event Event4(returnvalue As Object)
    Event Event5(returnvalue As Object)
    Event Event6(returnvalue As Object)
    Event Event7(returnvalue As Object)
    Event Event8(returnvalue As Object)
    Event Event9(returnvalue As Object)

#End Region

#Region "RegEngineClock"
    '======================================================================================================================================================
    'Regulator to make sure the timer runs at a constant interval.
    '======================================================================================================================================================
    Private mastercounter As ULong = 0
    Private regulatorcounter As Integer = 0
    Private regulatortoapply As Integer = 0
    Private regulator As New Stopwatch
    ''' <summary>
    ''' Turning regulation back on resumes the stopwatch without resetting its elapsed time.
    ''' </summary>
    Public Property AutoRegulate As Boolean
        Get
            Return regulator.IsRunning
        End Get
        Set(value As Boolean)
            If value Then
                regulator.Start()
            Else
                regulator.Stop()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a tick count since start, one per millisecond when regulated, not wall-clock time.
    ''' </summary>
    Public ReadOnly Property WhatTimeIsIt As ULong
        Get
            Return mastercounter
        End Get
    End Property

    Private initialized As Boolean = False
    Sub Initialize()
        ' Calling this again must not attach a second set of handlers, which would double every
        ' tick.
        If initialized Then Exit Sub
        initialized = True
        AddHandler mastertimer.Tick, AddressOf Tick
        regulator.Start()
        mastertimer.Start()
        AddHandler EventFinished, AddressOf ManageEventLoops
    End Sub

    Private Sub Tick()
        If AutoRegulate Then
            'Used to regulate the timer to make sure it runs one bip a millisec
            regulatorcounter += 1
            If regulator.ElapsedMilliseconds >= 1000 Then
                regulator.Restart()
                RaiseEvent Benchmark(regulatorcounter)
                ' Correction for the next second, as extra or missing ticks. Example: 995 ticks
                ' counted gives +5, and 1004 gives -4.
                regulatortoapply = 1000 - regulatorcounter
                regulatorcounter = 0
            End If

            ' This exit also skips EngineTick, so the tick that detects the dropout does not
            ' advance the clock.
            If Math.Abs(regulatortoapply) > 10 Then 'Ignore changes > 10 ms wich mean a pause
                Debug.WriteLine("Engine Error : Huge dropout (benchmark " & (1000 + regulatortoapply) & " ticks /s)")
                regulatortoapply = 0
                Exit Sub
            ElseIf regulatortoapply < 0 AndAlso (regulatorcounter * Math.Abs(regulatortoapply)) Mod 1000 = 0 Then
                'Skip the tick
                Exit Sub
            ElseIf regulatortoapply > 0 AndAlso (regulatorcounter * Math.Abs(regulatortoapply)) Mod 1000 = 0 Then
                ' This tick advances the clock twice, here and again below. For +5 this happens
                ' every 200th tick, so five extra milliseconds per second.
                EngineTick()
            End If
        End If
        EngineTick()
    End Sub

    Public Sub EngineTick() 'If timer is manual, run this at 1ms interval
        mastercounter += 1

        ' Plays schedule into these queues from other threads, so the due heads leave them under
        ' one lock, and act after it: a handler that waits for the interface never holds it.
        ' The RunXxxIn methods keep each queue sorted by RunAfter, so only the head is checked. At
        ' most one item per queue fires per tick, so items due at the same millisecond fire on
        ' successive ticks.
        Dim dueaction As DelayedAction = Nothing, duecustomevent As DelayedCustomEvent = Nothing, flag As DelayedFlagRaise = Nothing
        SyncLock QueuesLock
            If NextActions.Count > 0 AndAlso mastercounter >= NextActions(0).RunAfter Then dueaction = NextActions(0) : NextActions.RemoveAt(0)
            If NextCustomEvents.Count > 0 AndAlso mastercounter >= NextCustomEvents(0).RunAfter Then duecustomevent = NextCustomEvents(0) : NextCustomEvents.RemoveAt(0)
            If PlannedFlagRaises.Count > 0 AndAlso mastercounter >= PlannedFlagRaises(0).RunAfter Then flag = PlannedFlagRaises(0) : PlannedFlagRaises.RemoveAt(0)
        End SyncLock

        'Run actions
        If dueaction IsNot Nothing Then
            dueaction.Action.Play()
        End If

        'Run custom events
        If duecustomevent IsNot Nothing Then
            Select Case duecustomevent.EventNumber
                Case 0
                    RaiseEvent Event0(duecustomevent.ReturnObject)
                Case 1
                    RaiseEvent Event1(duecustomevent.ReturnObject)
                Case 2
                    RaiseEvent Event2(duecustomevent.ReturnObject)
                Case 3
                    RaiseEvent Event3(duecustomevent.ReturnObject)
                Case 4
                    RaiseEvent Event4(duecustomevent.ReturnObject)
                Case 5
                    RaiseEvent Event5(duecustomevent.ReturnObject)
                Case 6
                    RaiseEvent Event6(duecustomevent.ReturnObject)
                Case 7
                    RaiseEvent Event7(duecustomevent.ReturnObject)
                Case 8
                    RaiseEvent Event8(duecustomevent.ReturnObject)
                Case 9
                    RaiseEvent Event9(duecustomevent.ReturnObject)
            End Select
        End If

        'Run flag raisings
        If flag IsNot Nothing Then
            ' The flag left the queue before it acts, since ending an event can replay it
            ' (a loop), which queues a new flag from another thread.
            Select Case flag.Flag
                ' Only the EndOfEvent flag does anything. Its ReturnObject must be an
                ' EventPlayingInstance, or DirectCast throws.
                Case Flags.EndOfEvent : Dim c = DirectCast(flag.ReturnObject, EventPlayingInstance) : c.Evt.PlayEnd(c)
                Case Else : Exit Select
            End Select
        End If

        If mastercounter Mod My.Settings.InterfaceRefreshInterval = 0 Then
            ' This runs on a pool thread.
            Task.Run(Sub()
                         RaiseEvent RefreshInterface(mastercounter)
                     End Sub)
        End If

    End Sub

    Public Sub RunActionIn(action As Actions.Action, delaytime As ULong, Optional timebase As ULong = 0)
        ' A timebase of 0 means now, so an absolute timebase of 0 cannot be requested.
        If timebase = 0 Then timebase = mastercounter
        ' Example: timebase 1000 and delay 250 give RunAfter 1250.
        Dim a As New DelayedAction(action, delaytime + timebase)

        SyncLock QueuesLock
        If NextActions.Count = 0 Then
            NextActions.Add(a)
        Else
            For Each queuedaction In NextActions
                ' Strictly greater keeps items due at the same time in the order they were added.
                If queuedaction.RunAfter > a.RunAfter Then
                    ' Exiting right after Insert matters, because carrying on with the For Each
                    ' over a changed list throws.
                    NextActions.Insert(NextActions.IndexOf(queuedaction), a)
                    Exit Sub
                End If
            Next
            NextActions.Add(a)
        End If
        End SyncLock
    End Sub

    Public Sub RaiseCustomEventIn(eventnumber As Integer, returnvalue As Object, delaytime As ULong, Optional timebase As ULong = 0)
        If timebase = 0 Then timebase = mastercounter
        ' Numbers outside 0 to 9 are dropped without any error.
        If eventnumber > 9 Or eventnumber < 0 Then Exit Sub

        Dim a As New DelayedCustomEvent(eventnumber, returnvalue, delaytime + timebase)

        SyncLock QueuesLock
        If NextCustomEvents.Count = 0 Then
            NextCustomEvents.Add(a)
        Else
            For Each ev In NextCustomEvents
                If ev.RunAfter > a.RunAfter Then
                    NextCustomEvents.Insert(NextCustomEvents.IndexOf(ev), a)
                    Exit Sub
                End If
            Next
            NextCustomEvents.Add(a)
        End If
        End SyncLock
    End Sub

    Public Sub RaiseFlagIn(flag As Flags, returnvalue As Object, delaytime As ULong, Optional timebase As ULong = 0)
        If timebase = 0 Then timebase = mastercounter
        Dim a As New DelayedFlagRaise(flag, returnvalue, delaytime + timebase)

        SyncLock QueuesLock
        If PlannedFlagRaises.Count = 0 Then
            PlannedFlagRaises.Add(a)
        Else
            For Each ev In PlannedFlagRaises
                If ev.RunAfter > a.RunAfter Then
                    PlannedFlagRaises.Insert(PlannedFlagRaises.IndexOf(ev), a)
                    Exit Sub
                End If
            Next
            PlannedFlagRaises.Add(a)
        End If
        End SyncLock


    End Sub

    ''' <summary>Drops what the event's plays still have queued: its delayed actions and end flags.</summary>
    Friend Sub ForgetQueued(Evt As Evt)
        SyncLock QueuesLock
            NextActions.RemoveAll(Function(queued) Evt.Actions.Contains(queued.Action))
            PlannedFlagRaises.RemoveAll(Function(queued) TypeOf queued.ReturnObject Is EventPlayingInstance AndAlso CType(queued.ReturnObject, EventPlayingInstance).Evt Is Evt)
        End SyncLock
    End Sub

#End Region


#Region "Engine Query"
    '======================================================================================================================================================
    'Functions to query the engine
    '======================================================================================================================================================
    Public PlayingEvents As New List(Of EventPlayingInstance)
    Public PreloadedEvents As New List(Of Evt)
    Public EventLoopers As New List(Of EventLooper)
    Public JustFinishedEvents As New List(Of EventPlayingInstance)

    Public Function WhatsHappening() As EngineStatus
        Dim report As New EngineStatus
        report.TimeOfReport = WhatTimeIsIt
        ' EventLoopers is shared by reference. Playing events are copied one by one, and the
        ' instances finished since the last report are handed over and leave the engine's list,
        ' so each is reported once, in the same report as the playing ones.
        report.EventLoopers = EventLoopers
        SyncLock QueuesLock
            For Each eventinstance In PlayingEvents
                report.EventsPlaying.Add(eventinstance)
            Next
            report.JustFinishedEvents = JustFinishedEvents.ToList
            JustFinishedEvents.Clear()
        End SyncLock
        Return report
    End Function

    Public Function GetLoopStatusForEvent(Evt As EventPlayingInstance) As EventLooper
        For Each l In EventLoopers
            ' Matches by reference, not by equality.
            If l.Instance Is Evt Then Return l
        Next
        Return Nothing
    End Function

    Public Function FindPlayingInstanceOfEvt(Evt As Evt) As EventPlayingInstance
        SyncLock QueuesLock
            For Each n As EventPlayingInstance In PlayingEvents
                If n.Evt Is Evt Then Return n
            Next
        End SyncLock
        Return Nothing
    End Function

    Public Function FindPlayingInstanceOfEvt(Evt As Evt, PlayID As Integer) As EventPlayingInstance
        SyncLock QueuesLock
            For Each n As EventPlayingInstance In PlayingEvents
                If n.Evt Is Evt And n.PlayID = PlayID Then Return n
            Next
        End SyncLock
        Return Nothing
    End Function

    Public Function HowManyInstancesAreBeingPlayed(Evt As Evt) As Integer
        Dim i As Integer = 0
        SyncLock QueuesLock
            For Each n As EventPlayingInstance In PlayingEvents
                If n.Evt Is Evt Then i += 1
            Next
        End SyncLock
        Return i
    End Function
#End Region

#Region "Evt and Action functions : Back from instances and events"
    Public Sub EventPreloaded_Back(Evt As Evt, timebase As ULong)
        SyncLock QueuesLock
            PreloadedEvents.Add(Evt)
        End SyncLock
        RaiseEvent EventPreloaded(Evt, timebase)
    End Sub

    Public Sub EventPlaying_Back(EventInstance As EventPlayingInstance, timebase As ULong)
        SyncLock QueuesLock
            PreloadedEvents.Remove(EventInstance.Evt)
            PlayingEvents.Add(EventInstance)
        End SyncLock
        RaiseEvent EventPlaying(EventInstance, timebase)
        ' In a continuous list, the next event is preloaded as this one starts.
        Dim list = EventInstance.Evt.List
        If list?.IsContinuous Then
            Dim nextindex = list.Events.IndexOf(EventInstance.Evt) + 1
            If nextindex < list.Events.Count Then Preload(list.Events(nextindex))
        End If
    End Sub

    Public Sub EventFinished_Back(EventInstance As EventPlayingInstance, timebase As ULong)
        SyncLock QueuesLock
            PlayingEvents.Remove(EventInstance)
            JustFinishedEvents.Add(EventInstance)
        End SyncLock
        RaiseEvent EventFinished(EventInstance, timebase)
    End Sub

    Public Sub ActionPreloaded_Back(act As Actions.Action, timebase As ULong)

    End Sub

    Public Sub ActionPlaying_Back(act As Actions.Action, timebase As ULong)

    End Sub

    Public Sub ActionFinished_Back(act As Actions.Action, timebase As ULong)

    End Sub

    ''' <summary>
    ''' Handles EventFinished. The replay passes IgnoreLoops, so it does not create a second looper
    ''' for the same event.
    ''' </summary>
    Sub ManageEventLoops(EPI As EventPlayingInstance, timebase As ULong)
        Dim l = GetLoopStatusForEvent(EPI)
        If l Is Nothing Then Exit Sub
        If l.NextLoop Then
            Play(EPI.Evt, True, l)
        Else
            l.Terminate()
        End If
    End Sub
#End Region

#Region "Evt and Action functions : Preload, play, etc"
    Public Sub Preload(Evt As Evt)
        Task.Run(Sub() Evt.Preload())
    End Sub

    Public Sub Play(Evt As Evt, Optional IgnoreLoops As Boolean = False, Optional EventLooper As EventLooper = Nothing)
        ' Every loop option but DontLoop gets a looper; a replay hands on its looper.
        If Not IgnoreLoops And Evt.LoopEvent <> Evt.LoopMode.DontLoop Then
            EventLooper = New EventLooper(Evt, Evt.LoopEvent, WhatTimeIsIt) : EventLoopers.Add(EventLooper)
        End If
        Task.Run(Sub()
                     ' An event that is not preloaded yet is preloaded first, on the same task.
                     If Not PreloadedEvents.Contains(Evt) Then Evt.Preload()
                     Dim playinginstance = Evt.Play
                     ' Instance is set only after Evt.Play returns on the pool thread. Until then
                     ' GetLoopStatusForEvent cannot find this looper.
                     If EventLooper IsNot Nothing Then EventLooper.Instance = playinginstance
                 End Sub)
    End Sub

    Public Sub PauseAll()
        For Each dc In MainProject.OpenedProject.AudioSetup.Devices
            If TypeOf dc.Device Is AudioPlayer Then CType(dc.Device, AudioPlayer).Pause()
        Next
    End Sub

    Public Sub RearmEvent()

    End Sub

    Public Sub Panic()

    End Sub

    Public Sub EndEvent()

    End Sub

#End Region

End Module

End Namespace
