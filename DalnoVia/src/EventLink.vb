Imports DalnoVia.Engine

''' <summary>
''' A link from an event being cloned to another object (its Parent or its PostEvents), recorded
''' so the clone can be re-pointed at the cloned counterpart once the whole list is copied.
''' </summary>
Public Class EventLink
    Public Enum LinkTypes
        Parent
        PostEvents
    End Enum

    Public Property LinkType As LinkTypes
    Public Property OriginalEventBase As Evt
    Public Property OriginalIsLinkedTo As Object
    Public Property ClonedEventBase As Evt
End Class
