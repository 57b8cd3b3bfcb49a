' Pairs an action with the time value after which it is due, both set by the constructor.
Imports DalnoVia.Engine

Namespace Engine
Public Class DelayedAction

    Public Property Action As Actions.Action
    Public Property RunAfter As ULong = 0UL

    Public Sub New(ByVal act As Actions.Action, ByVal runtime As ULong)
        Me.Action = act
        Me.RunAfter = runtime
    End Sub

End Class
End Namespace
