''' <summary>
''' A named, colored point at Position; its time text comes from converting Position to Long for the
''' shared formatter.
''' </summary>
Public Class Cue
    Public Property Position As ULong = 0
    Public Property Color As Color
    Public Property Hidden As Boolean = False
    Public Property Name As String = ""

    Function GetTimeAsString() As String
        Return Utility.Utils.GetTimeAsString(CLng(Me.Position), False)
    End Function


End Class
