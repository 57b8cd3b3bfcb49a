Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions
Imports DalnoVia.Utility

''' <summary>
''' Tests of the playing engine in real time. Each test builds a new project with one event of
''' delays and plays it through the engine's shared state. It then sleeps or polls, so the results
''' rest on timing margins.
''' </summary>
Public Class EngineTests
    ''' <summary>
    ''' Clears the engine's loopers and ends any playing instance. It then opens a new project and
    ''' builds one event named Looped whose actions are delays of the given lengths, in order. The
    ''' loops value goes into LoopEvent: 0, a count, or Evt.LoopMode.LoopInfinite. Initialize runs
    ''' only after the event is in the start list.
    ''' </summary>
    Private Shared Function NewEvent(loops As Integer, ParamArray lengths() As ULong) As Evt
        ' Whatever another test left playing ends first.
        DalnoVia.Engine.Engine.EventLoopers.Clear()
        ' PlayEnd is called over a copy, so the loop stays valid if ending an instance changes
        ' PlayingEvents.
        For Each instance In DalnoVia.Engine.Engine.PlayingEvents.ToList
            instance.Evt.PlayEnd(instance)
        Next
        MainProject.OpenedProject = New Project
        Dim ev As New Evt("Looped", MainProject.OpenedProject.StartEventList) With {.LoopEvent = loops}
        For Each l In lengths
            ev.Actions.Add(New DelayAction With {.Parent = ev, .Length = l})
        Next
        MainProject.OpenedProject.StartEventList.Events.Add(ev)
        DalnoVia.Engine.Engine.Initialize()
        Return ev
    End Function

    ''' <summary>
    ''' Counts EventPlaying raises for this event only during the wait after Play. The handler can
    ''' run on other threads, hence Interlocked. It is detached before returning, so a later test's
    ''' plays are not counted here.
    ''' </summary>
    Private Shared Function CountPlays(ev As Evt, wait As Integer) As Integer
        Dim plays = 0
        Dim counter As EventPlayingEventHandler = Sub(i, t)
                                                      If i.Evt Is ev Then Threading.Interlocked.Increment(plays)
                                                  End Sub
        AddHandler DalnoVia.Engine.Engine.EventPlaying, counter
        DalnoVia.Engine.Engine.Play(ev)
        Threading.Thread.Sleep(wait)
        RemoveHandler DalnoVia.Engine.Engine.EventPlaying, counter
        Return plays
    End Function

    <Fact>
    Public Sub AnEventLoopsItsNumberOfTimesThenItsLooperEnds()
        ' Three plays of a 60 ms delay take about 180 ms, so 600 ms leaves room. After that,
        ' exactly 3 plays and no looper for the event are expected.
        Dim ev = NewEvent(3, 60)
        Assert.Equal(3, CountPlays(ev, 600))
        Assert.DoesNotContain(DalnoVia.Engine.Engine.EventLoopers, Function(l) l.EvtToLoop Is ev)
    End Sub

    <Fact>
    Public Sub AnInfiniteLoopKeepsPlayingAndTheStatusTextsFollowIt()
        ' At 80 ms a play, 400 ms allows about five plays. The check asks only for 3 or more, to
        ' cope with slow timers.
        Dim ev = NewEvent(Evt.LoopMode.LoopInfinite, 80)
        Dim n = CountPlays(ev, 400)
        Assert.True(n >= 3)
        ' The status is read while the engine changes its lists, so a read can meet a change and is tried again.
        Assert.True(WaitFor(Function()
                                Try
                                    Return InterfaceSystem.InterfaceSystem.GenerateGlobalStatus(DalnoVia.Engine.Engine.WhatTimeIsIt).StartsWith("Next Looped in")
                                Catch ex As InvalidOperationException
                                    Return False
                                End Try
                            End Function))
        ' An infinite looper does not end by itself, so each is terminated, over a copy in case
        ' Terminate changes EventLoopers.
        For Each looper In DalnoVia.Engine.Engine.EventLoopers.ToList
            looper.Terminate()
        Next
    End Sub

    <Fact>
    Public Sub TheEventStatusCountsPlayingAndWaitingActions()
        ' Two 5000 ms delays: after 100 ms the first is expected to be running and the second
        ' waiting. The status text reports this as one playing and one ready.
        Dim ev = NewEvent(0, 5000, 5000)
        CountPlays(ev, 100)
        Assert.Equal("1 actions playing, 1 ready", InterfaceSystem.InterfaceSystem.GenerateEventStatus(DalnoVia.Engine.Engine.WhatTimeIsIt))
        ' The instance is ended by hand so its 10 s of delays don't run into the next test.
        For Each instance In DalnoVia.Engine.Engine.PlayingEvents.ToList
            instance.Evt.PlayEnd(instance)
        Next
    End Sub

    <Fact>
    Public Sub ActionCuesShareTheEventTimelineWithThePreRoll()
        ' The 1000 ms pre-roll shifts every cue. The event cue at 50 becomes 1050, and the cue at
        ' 10 in the second action, after the 100 ms first one, becomes 1000 + 100 + 10 = 1110.
        Dim ev = NewEvent(0, 100, 100)
        ev.PreRoll = 1000
        ev.Cues.Add(New Cue With {.Name = "event", .Position = 50})
        ev.Actions(1).Cues.Add(New Cue With {.Name = "action", .Position = 10})
        ev.MergeAllCuesInAllCues()
        Assert.Equal({1050UL, 1110UL}, ev.AllCues.Select(Function(c) c.Position))
        ' A first action set to follow the previous one starts with the event.
        ev.Actions(0).StartPoint = Action.StartPoints.AfterPreviousAction
        ' The two 100 ms delays give 200, and the 1000 ms pre-roll set above is not counted in
        ' this length.
        Assert.Equal(200UL, Utils.MeasureEventLength(ev))
    End Sub

    <Fact>
    Public Sub ASeekBeforeOrAfterAnActionsStartKeepsItsPositionWhileTheEventPlays()
        ' The 5000 ms delay is seeked to 100 and then to 2000. Each check allows 50 ms below the
        ' target for time that passes between SetPos and GetPos.
        Dim ev = NewEvent(0, 5000)
        ev.PreRoll = 300
        CountPlays(ev, 500)
        Dim instance = DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(ev)
        Dim delay = ev.Actions(0)
        delay.SetPos(instance, 100)
        Assert.InRange(delay.GetPos(instance), 50L, 100L)
        delay.SetPos(instance, 2000)
        Assert.InRange(delay.GetPos(instance), 1950L, 2000L)
        ' A seek must not end the instance; it is ended by hand afterwards so it doesn't outlive
        ' the test.
        Assert.False(instance.PlaybackInfo.PlayEnded)
        instance.Evt.PlayEnd(instance)
    End Sub

    <Fact>
    Public Sub EventsPlayedTogetherAllEndAndTheClockRuns()
        ' Each of the 300 events is one 2 ms delay. Parallel.ForEach calls Play from many threads
        ' at once, and the finish counter uses Interlocked because of that.
        Dim events = Enumerable.Range(0, 300).Select(Function(i) NewEvent(0, 2)).ToList
        Dim ended = 0
        Dim counter As EventFinishedEventHandler = Sub(i, t) Threading.Interlocked.Increment(ended)
        AddHandler DalnoVia.Engine.Engine.EventFinished, counter
        Parallel.ForEach(events, Sub(ev) DalnoVia.Engine.Engine.Play(ev))
        Assert.True(WaitFor(Function() ended >= events.Count))
        RemoveHandler DalnoVia.Engine.Engine.EventFinished, counter
        ' After the burst the clock must still move: WhatTimeIsIt is read once, then polled until
        ' it is greater.
        Dim time = DalnoVia.Engine.Engine.WhatTimeIsIt
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.WhatTimeIsIt > time))
    End Sub

    <Fact>
    Public Sub AFinishedEventIsInOneReportAndStaysInIt()
        ' Polls WhatsHappening until a report lists the event among JustFinishedEvents, and keeps
        ' that report object.
        Dim ev = NewEvent(0, 20)
        DalnoVia.Engine.Engine.Play(ev)
        Dim report As EngineStatus = Nothing
        Assert.True(WaitFor(Function()
                                Dim latest = DalnoVia.Engine.Engine.WhatsHappening
                                If latest.JustFinishedEvents.Any(Function(i) i.Evt Is ev) Then report = latest
                                Return report IsNot Nothing
                            End Function))
        ' After three interface refresh intervals, the kept report still lists the event while the
        ' current one no longer does. A finish appears in one report, and a report keeps its
        ' contents.
        Threading.Thread.Sleep(3 * DalnoVia.My.MySettings.Default.InterfaceRefreshInterval)
        Assert.Contains(report.JustFinishedEvents, Function(i) i.Evt Is ev)
        Assert.DoesNotContain(DalnoVia.Engine.Engine.WhatsHappening.JustFinishedEvents, Function(i) i.Evt Is ev)
    End Sub

    <Fact>
    Public Sub ADuplicatedListOwnsItsEvents()
        ' The event's Parent is set to an event in another list before cloning.
        Dim ev = NewEvent(0, 100)
        Dim outside As New Evt("Outside", New EvtList("Other"))
        ev.Parent = outside
        ' In the clone, the copied event must point to the copy as its list and keep index 0. Its
        ' Parent stays the same outside object rather than being copied.
        Dim copy = Utils.Clone(MainProject.OpenedProject.StartEventList)
        Assert.Same(copy, copy.Events(0).List)
        Assert.Equal(0, copy.Events(0).Index)
        Assert.Same(outside, copy.Events(0).Parent)
    End Sub
End Class
