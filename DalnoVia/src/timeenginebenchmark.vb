''' <summary>
''' Shows the engine's benchmark rate as a status label and a graph. On load it subscribes to
''' Engine.Engine.Benchmark, and on closing it unsubscribes. Each reading is passed to the UI
''' thread, where it is recorded, classified and graphed. The interface members do nothing and both
''' update flags are False, so the form is driven only by the Benchmark event.
''' </summary>
Public Class timeenginebenchmark
    Implements InterfaceSystem.IInterfaceSystemComponent

    Dim recentvalues As New List(Of Integer)
    Dim scalestartat As Integer = 950

    Private Sub timeenginebenchmark_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler Engine.Engine.Benchmark, AddressOf Bench
        Graph1.AutoScale = False
    End Sub
    Private Sub Bench(time As Integer)
        ' Invoke runs the handler on the form's thread, because the event may be raised on another
        ' thread and controls must be updated on their own thread; the caller waits until the
        ' handler finishes.
        Me.Invoke(New Bench_ToMainThread(AddressOf Bench_OnMainThread), time)
    End Sub
    Private Delegate Sub Bench_ToMainThread(time As Integer)
    Private Sub Bench_OnMainThread(time As Integer)
        recentvalues.Add(time)

        Label1.Text = "Benchmarked " & time & " values per second (should be 1000) : "
        ' Bands: 991 to 1009 is green, 1010 or more is orange, and 990 or less is red; e.g. 990
        ' gives "Too slow".
        If time > 990 And time < 1010 Then
            Label1.Text &= "All In Sync"
            Label1.ForeColor = Color.Green
        ElseIf time >= 1010 Then
            Label1.Text &= "Too high"
            Label1.ForeColor = Color.Orange
        ElseIf time <= 990 Then
            Label1.Text &= "Too slow : consider closing opened apps on computer"
            Label1.ForeColor = Color.Red
        End If
        Graph1.AddValue(time)
    End Sub

    Private Sub timeenginebenchmark_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The same method address is passed so the matching delegate is removed, and a closed form
        ' is no longer invoked.
        RemoveHandler Engine.Engine.Benchmark, AddressOf Bench
    End Sub
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
