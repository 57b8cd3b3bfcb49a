Imports DalnoVia.Engine.Actions
Imports DalnoVia.Utility
Imports System.Drawing
Namespace Engine
''' <summary>
'''Represents an Event that contains Actions.
''' </summary>
Public Class Evt

    Public Const DefaultName As String = "Untitled Event" 'Default name for Events.
    Public Const NoParent As String = "<None>"
    Public Const NoMoreCues As String = "End of Event"
    Public Const EventEnded As String = "Event ended"
    Public Const DefaultGroupName As String = "Default"

    Public Property Name As String 'Event name
    Public Property Actions As List(Of Actions.Action) 'List of Actions
    Public Property List As EvtList
    Public Property Parent As Evt
    Public Property ParentBehavior As ParentBehaviors
    Public Enum ParentBehaviors
        StartAtEndOfParent
        StartSimultaneously
    End Enum
    Public Property PreRoll As ULong
    Public Property PostRoll As ULong
    Public Property Cues As List(Of Cue)
    Public Property LoopEvent As Integer = 0
    Public Property Comment As String = ""
    Public Property Color As Color = Color.White
    Public Property Group As String = DefaultGroupName

    '-----------------
    ''EVENTS
    '-----------------
    ''' <summary>
    ''' Event raised when an event is playing.
    ''' </summary>
    ''' <param name="evt">The event.</param>
    ''' <param name="timebase"><seealso cref="Engine.WhatTimeIsIt"/></param>
    Public Event Playing(evt As EventPlayingInstance, timebase As ULong)
    ''' <summary>
    ''' Event raised when an event is preloaded.
    ''' </summary>
    ''' <param name="evt">The event.</param>
    ''' <param name="timebase"><seealso cref="Engine.WhatTimeIsIt"/></param>
    Public Event Preloaded(evt As Evt, timebase As ULong)
    ''' <summary>
    ''' Event raised when an event finishes playing.
    ''' </summary>
    ''' <param name="evt">The event.</param>
    ''' <param name="timebase"><seealso cref="Engine.WhatTimeIsIt"/></param>
    Public Event Finished(evt As EventPlayingInstance, timebase As ULong)


    ''' <summary>
    ''' Values of <see cref="LoopEvent"/>; any other positive value is a number of loops.
    ''' </summary>
    Public Enum LoopMode
        LoopInfinite = -1
        DontLoop = 0
        EndCurrentEventIfLooped = 1
    End Enum

    ''' <summary>
    ''' Represents the status of a <see cref="Evt"/>.
    ''' </summary>
    Public Enum EventStatus
        Disabled = -1
        IDLE = 0
        Preloaded = 1
        Playing = 2
    End Enum

    Public PlaybackInfo As New PlaybackInfo
    '---
    Public Property Status As EventStatus = EventStatus.IDLE
    ''The event's length.
    Public Property Length As ULong
        Get
            ' Automatic recomputes on every read. Instant is always 0, and both fixed modes return
            ' the stored value.
            If LengthMode = LengthModes.Automatic Then 'Automatic length
                Return HowLongAmI()
            ElseIf LengthMode = LengthModes.Instant Then 'Instant length
                Return 0
            Else 'Manual length
                Return lengt
            End If
        End Get
        Set(value As ULong)
            ' The value is always stored, but Automatic and Instant ignore it until the mode
            ' changes.
            lengt = value
        End Set
    End Property
    Private lengt As ULong = 0 'Contains the event's length, set manually.
    Public Enum LengthModes
        Automatic = 0
        Instant = 1
        FixedOnly = 2
        FixedAndCrop = 3
    End Enum
    ''' <summary>
    ''' Determines how the length of the event is set.
    ''' </summary>
    ''' <returns><see cref="LengthModes.Automatic"/> when <see cref="Length"/> is automatically calculated by looking for an event's longest <see cref="Actions.Action"/>. <see cref="LengthModes.FixedAndCrop"/> when looking for legacy reasons.</returns>
    Public Property LengthMode As LengthModes = LengthModes.Automatic

    ''' <summary>
    ''' Indicates the length of an event.
    ''' </summary>
    ''' <param name="IncludePrePostRoll">Whether or not to include the pre and post roll.</param>
    ''' <returns>The longest action of the event.</returns>
    Public Function HowLongAmI(Optional IncludePrePostRoll As Boolean = False) As ULong
        Dim l As ULong = 0
        For Each act In Actions
            ' An action ends at its start offset + Length + PostRoll. Starting at 200 with length
            ' 300 and post roll 10 gives 510. With no actions the result is 0.
            l = Math.Max(l, act.AfterHowLongDoIStart(True, False) + act.Length + act.PostRoll)
        Next
        If IncludePrePostRoll Then
            l += PreRoll + PostRoll
        End If
        Return l
    End Function

    Private allcueslist As List(Of Cue)
    Public ReadOnly Property AllCues As List(Of Cue)
        Get
            ' This stays Nothing until MergeAllCuesInAllCues runs, which Preload does.
            Return allcueslist
        End Get
    End Property
    ''' <summary>
    '''Retrieves the event's index in its <see cref="EvtList"/>
    ''' </summary>
    Public ReadOnly Property Index As Integer
        Get
            ' This needs List to be set, and it returns -1 if the event is not in List.Events.
            Return List.Events.IndexOf(Me)
        End Get
    End Property

    Public Sub New()
        'Set defaults
        Name = DefaultName
        Actions = New List(Of Actions.Action)
        List = Nothing
        Parent = Nothing
        ParentBehavior = ParentBehaviors.StartSimultaneously
        PreRoll = 0
        PostRoll = 0
        Cues = New List(Of Cue)
        LoopEvent = 0
        Comment = ""
        Color = Color.White
        Group = DefaultGroupName
        Status = EventStatus.IDLE
        PlaybackInfo = New PlaybackInfo
        lengt = 0
        LengthMode = LengthModes.Automatic

        ' Every constructor chains to this one, so every Evt reports to the engine's handlers.
        InitializeEvents()
    End Sub
    Public Sub New(ByVal Name As String)
        Me.New()
        Me.Name = Name
    End Sub

    Public Sub New(ByVal Name As String, ByVal List As EvtList)
        Me.New()

        Me.Name = Name
        Me.List = List
    End Sub

    Private Sub InitializeEvents()

        AddHandler Preloaded, AddressOf Engine.EventPreloaded_Back
        AddHandler Playing, AddressOf Engine.EventPlaying_Back
        AddHandler Finished, AddressOf Engine.EventFinished_Back


    End Sub

    ''' <summary>
    ''' Merges all cues of <see cref="Actions.Action"/> and the <see cref="Evt"/> itself.
    ''' </summary>
    Public Sub MergeAllCuesInAllCues()

        'Cues of the events
        Dim eventcueslist As New List(Of Cue)
        For Each cue In Cues
            Dim cu = Utils.Clone(cue)
            ' Event cues are offset by PreRoll, and action cues by their action's start offset, so
            ' all positions share the event timeline.
            cu.Position += PreRoll 'Add preroll
            eventcueslist.Add(cu)
        Next

        'Cues of all the Actions
        For Each a In Me.Actions
            For Each c In a.Cues
                Dim cu = Utils.Clone(c)
                cu.Position += a.AfterHowLongDoIStart(True, True)
                cu.Name = a.Name & " - " & cu.Name 'Add Action name

                eventcueslist.Add(cu)
            Next
        Next

        'Sort all cues by Position
        Dim sortedallcues As New List(Of Cue)
        For x = 0 To eventcueslist.Count - 1
            ' Selection sort: each pass takes the smallest remaining Position and removes it. The
            ' strict < keeps the earlier cue on ties, so positions 5, 2, 2 come out as 2, 2, 5
            ' with the two 2s in merge order. The loop bound is read once, so it runs the original
            ' count; an empty list skips it.
            Dim smallestyet As Cue = eventcueslist(0)
            For Each c In eventcueslist
                If Not c Is smallestyet Then
                    If c.Position < smallestyet.Position Then
                        smallestyet = c
                    End If
                End If
            Next
            sortedallcues.Add(smallestyet)
            eventcueslist.Remove(smallestyet)
        Next
        allcueslist = sortedallcues

    End Sub

    Public Sub Preload()
        Dim timebase As ULong = Engine.WhatTimeIsIt
        MergeAllCuesInAllCues()
        For Each action In Actions
            action.Preload()
        Next
        Status = EventStatus.Preloaded
        RaiseEvent Preloaded(Me, timebase)
    End Sub

    Public Function Play() As EventPlayingInstance
        ' One timebase is captured first so every delayed action and the end flag are scheduled
        ' from the same instant.
        Dim timebase As ULong = Engine.WhatTimeIsIt

        ' The end time covers PreRoll + Length + PostRoll. With PreRoll 100, Length 500 and
        ' PostRoll 50, playback ends at timebase + 650.
        PlaybackInfo.TriggerNewPlayback(timebase, PreRoll + Length + PostRoll + timebase)
        Dim evtinst As EventPlayingInstance = New EventPlayingInstance(Me)
        For Each act In Actions
            Dim y As ULong = act.AfterHowLongDoIStart(True, True)
            ' The action gets its playing instance before it plays or is scheduled.
            act.NewPlayingInstance(evtinst)
            ' A zero delay starts the action at once; any other delay is handed to the engine
            ' relative to timebase.
            If y = 0 Then
                act.Play()
            Else
                Engine.RunActionIn(act, y, timebase)
            End If
        Next
        Engine.RaiseFlagIn(Flags.EndOfEvent, evtinst, PreRoll + Length + PostRoll, timebase)
        Status = EventStatus.Playing
        RaiseEvent Playing(evtinst, timebase)
        Return evtinst
    End Function

    Public Sub PlayEnd(ByVal Instance As EventPlayingInstance)
        Dim hasMoreInstances As Boolean = False
        SyncLock Engine.QueuesLock
        For Each instance2 In Engine.PlayingEvents
            ' The ending instance is excluded by reference. Any other running instance of this
            ' event keeps the status at Playing, and Finished is raised either way.
            If Not (instance2 Is Instance) And instance2.Evt Is Me Then
                hasMoreInstances = True
            End If
        Next
        End SyncLock

        If hasMoreInstances Then
            Status = EventStatus.Playing
        Else
            Status = EventStatus.IDLE
        End If

        RaiseEvent Finished(Instance, Engine.WhatTimeIsIt)
    End Sub
End Class
End Namespace
