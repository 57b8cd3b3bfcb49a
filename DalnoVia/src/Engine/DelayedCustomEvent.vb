' Holds a custom event number, an object returned with it, and the time after which it is due, all
' set at construction.
Namespace Engine
Public Class DelayedCustomEvent

    Public Property EventNumber As Integer = 0
    Public Property ReturnObject As Object = Nothing
    Public Property RunAfter As ULong = 0UL

    Public Sub New(ByVal number As Integer, ByVal objtoreturn As Object, ByVal runtime As ULong)
        Me.EventNumber = number
        Me.ReturnObject = objtoreturn
        Me.RunAfter = runtime
    End Sub

End Class
End Namespace
