''' <summary>
''' Declares an empty recorder UI class with no members or logic.
''' </summary>
Public Class AudioRecorderUI
End Class
