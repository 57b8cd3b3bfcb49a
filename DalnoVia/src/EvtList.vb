Imports DalnoVia.Engine

Public Class EvtList
    Public Property Events As List(Of Evt) = New List(Of Evt)

    Public Property Comment As String = ""

    Public Property Name As String = ""
    Public Property IsContinuous As Boolean = True
    ' to be an empty list
    Public Sub New()
        ' kind of standard? could be one per cueplayer... since that is the basic structure of events.
        ' cuePlayers are user visible for now.
    End Sub

    ''' <summary>
    ''' Events still starts as an empty list from its initializer.
    ''' </summary>
    Public Sub New(Name As String)
        Me.Name = Name
    End Sub

End Class
