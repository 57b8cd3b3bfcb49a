''' <summary>
''' Shows live processor and memory load as two graphs. The Load handler points the counter at total
''' processor time, then each timer tick adds the CPU reading to Graph1 and the used-RAM percentage
''' to Graph2. Both interface-system flags are False, and both interface callbacks are empty.
''' </summary>
Public Class computermonitor
    Implements InterfaceSystem.IInterfaceSystemComponent

    Private cpuCounter As New System.Diagnostics.PerformanceCounter()
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Used RAM as whole percent: 16 GB total, 4 GB free gives 75; first CPU reading is 0.
        Graph1.AddValue(cpuCounter.NextValue) : Graph2.AddValue(Convert.ToInt32((100 * (My.Computer.Info.TotalPhysicalMemory - My.Computer.Info.AvailablePhysicalMemory)) / My.Computer.Info.TotalPhysicalMemory))
    End Sub

    Private Sub computermonitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Category, counter and instance must all be set before the counter can give readings, so
        ' this has to happen before a tick samples it.
        cpuCounter.CategoryName = "Processor" : cpuCounter.CounterName = "% Processor Time" : cpuCounter.InstanceName = "_Total"

    End Sub
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
