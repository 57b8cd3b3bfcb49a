''' <summary>
''' Holds the opened project pointer.
''' </summary>
Module MainProject
    ''' <summary>
    ''' Starts as an empty Project, so code that reads it before any project is loaded does not get
    ''' Nothing.
    ''' </summary>
    Public OpenedProject As New Project
End Module
