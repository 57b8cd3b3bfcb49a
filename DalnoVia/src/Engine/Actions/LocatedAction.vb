' Pairs an action with its containing event and event list, keeping its location together.
Namespace Engine.Actions
Public Class LocatedAction
    Public Property Action As Action = Nothing
    Public Property Evt As Evt = Nothing
    Public Property EvtList As EvtList = Nothing

    Sub New(act As Action, parentevent As Evt, parentevtlist As EvtList)
        Me.Action = act
        Me.Evt = parentevent
        Me.EvtList = parentevtlist
    End Sub
End Class
End Namespace
