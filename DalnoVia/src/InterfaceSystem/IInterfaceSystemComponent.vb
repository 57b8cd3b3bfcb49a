' Contract for components that take engine status refreshes and completed modifications, with
' read-only properties saying whether each kind of update is wanted.
Imports DalnoVia.Editor.Modifications
Imports DalnoVia.Engine

Namespace InterfaceSystem
Public Interface IInterfaceSystemComponent
    Sub RefreshLiveInterface(Status As EngineStatus)
    ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean
    ReadOnly Property ReceiveModificationsUpdates As Boolean
    Sub ModificationDone(Modification As Modification)
End Interface
End Namespace
