' Defines the shared base for the timed steps inside an Evt. Each constructor hooks the action's
' Preloaded, Playing and Finished events to the matching Engine handlers, so any raise reaches the
' engine. Subclasses supply loading, playback, stopping, seeking and the editor type.
' AfterHowLongDoIStart places an action on the event's timeline by walking back through earlier
' actions in Parent.Actions, following each StartPoint.
Namespace Engine.Actions
Public MustInherit Class Action

    Public Sub New()
        InitializeEvents()
    End Sub

    Public Sub New(Name As String)
        Me.Name = Name
        InitializeEvents()
    End Sub

    Public Sub New(Name As String, Parent As Evt)
        Me.Name = Name
        Me.Parent = Parent
        InitializeEvents()
    End Sub

    ''' <summary>
    ''' Every constructor ends here, so each instance gets exactly one handler per event.
    ''' </summary>
    Private Sub InitializeEvents()
        AddHandler Me.Preloaded, AddressOf Engine.ActionPreloaded_Back
        AddHandler Me.Playing, AddressOf Engine.ActionPlaying_Back
        AddHandler Me.Finished, AddressOf Engine.ActionFinished_Back
    End Sub

    Public Const DefaultName As String = "Untitled Action"
    Public Const NoDevice As String = "<None>"

    Public Enum StartPoints
        BeginningOfEvent
        WithPreviousActionWithoutPreRoll
        WithPreviousActionWithPreRoll
        AfterPreviousAction
    End Enum

    Public MustOverride Sub Preload()
    Public MustOverride Sub Play()
    Public MustOverride Sub PlayEnd()
    Public MustOverride Function GetPos(Instance As EventPlayingInstance, Optional timebase As ULong = 0) As Long
    Public MustOverride Sub SetPos(Instance As EventPlayingInstance, NewPos As ULong)
    Public MustOverride Function EditorType() As Type

    Public Event Playing(act As Action, timebase As ULong)
    Public Event Preloaded(act As Action, timebase As ULong)
    Public Event Finished(act As Action, timebase As ULong)

    ''' <summary>
    ''' Adds a runtime record pairing this action with one playing event instance.
    ''' </summary>
    Public Overloads Sub NewPlayingInstance(EventInstance As EventPlayingInstance)
        EventInstance.ActionsInstances.Add(New ActionPlayingInstance(EventInstance, Me))
    End Sub

    ''' <summary>
    ''' The offset builds up recursively through the previous action in list order. Example: event
    ''' PreRoll 500; first action A1 has PreRoll 100, Length 2000, PostRoll 50; A2 is
    ''' AfterPreviousAction with PreRoll 0. A2 gives 500 + 100 + 2000 + 50 = 2650.
    ''' </summary>
    Public Function AfterHowLongDoIStart(Optional IncludeOwnActionPreRoll As Boolean = False, Optional IncludeEventPreRoll As Boolean = True) As ULong
        Dim length As ULong = 0

        If IncludeOwnActionPreRoll = True Then
            length += Me.PreRoll
        End If

        If IncludeEventPreRoll = True Then
            length += Me.Parent.PreRoll
        End If

        ' An action listed first has no predecessor, so any StartPoint falls back to the event's
        ' beginning.
        If Me.StartPoint = StartPoints.BeginningOfEvent Or
            (Me.StartPoint <> StartPoints.BeginningOfEvent AndAlso Me.Parent.Actions.IndexOf(Me) = 0) Then
            Return length
        End If

        ' Recursive calls pass IncludeEventPreRoll False, so the event pre-roll is counted only
        ' once in the chain.
        Dim PreviousAction As Action = Me.Parent.Actions(Me.Parent.Actions.IndexOf(Me) - 1)

        ' These two cases differ only in whether the previous action's own pre-roll shifts this
        ' start.
        If Me.StartPoint = StartPoints.WithPreviousActionWithoutPreRoll Then
            length += PreviousAction.AfterHowLongDoIStart(False, False)
        End If

        If Me.StartPoint = StartPoints.WithPreviousActionWithPreRoll Then
            length += PreviousAction.AfterHowLongDoIStart(True, False)
        End If

        If Me.StartPoint = StartPoints.AfterPreviousAction Then
            length += PreviousAction.AfterHowLongDoIStart(True, False) + PreviousAction.Length + PreviousAction.PostRoll
        End If

        Return length
    End Function

#Region "Properties"

    Public Property Name As String = Action.DefaultName
    Public Property Parent As Evt
    Public Property Cues As New List(Of Cue)

    ' Color
    Public Property HasDifferentColor As Boolean = False
    Public Property Color As Color

    ''' <summary>
    ''' Subclasses must report a duration in the same unit as PreRoll and PostRoll, because
    ''' AfterPreviousAction adds them together.
    ''' </summary>
    Public MustOverride Property Length As ULong

    Public Property PreRoll As ULong = 0
    Public Property PostRoll As ULong = 0

    Public Property Comment As String = ""
    Public Property Status As Evt.EventStatus = Evt.EventStatus.IDLE

    Public Property StartPoint As StartPoints = StartPoints.AfterPreviousAction
#End Region

End Class
End Namespace
