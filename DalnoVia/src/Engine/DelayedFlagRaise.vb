' Holds a flag, an object returned with it and a due time; the constructor's Integer flag is
' converted to Flags on assignment.
Imports DalnoVia.Engine

Namespace Engine
Public Class DelayedFlagRaise

    Public Property Flag As Flags
    Public Property ReturnObject As Object = Nothing
    Public Property RunAfter As ULong = 0UL

    Public Sub New(ByVal flagtoreturn As Integer, ByVal objtoreturn As Object, ByVal runtime As ULong)
        Me.Flag = flagtoreturn
        Me.ReturnObject = objtoreturn
        Me.RunAfter = runtime
    End Sub

End Class
End Namespace
