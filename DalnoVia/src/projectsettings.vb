''' <summary>
''' Empty class with no members.
''' </summary>
Public Class projectsettings

End Class
