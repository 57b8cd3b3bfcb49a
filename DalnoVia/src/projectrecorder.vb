Imports DalnoVia.Engine
Imports DalnoVia.Utility

''' <summary>
''' Records the show as it plays: one line per event started and finished, with the engine time.
''' </summary>
Public Class projectrecorder
    Inherits Form
    Implements InterfaceSystem.IInterfaceSystemComponent

    Private ReadOnly Log As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    ''' <summary>
    ''' These sets hold the instances already logged. HashSet.Add returns False for an instance seen
    ''' before, so an event reported in several successive statuses is logged once. That covers an
    ''' event that keeps playing and one that stays in JustFinishedEvents.
    ''' </summary>
    Private ReadOnly Started As New HashSet(Of EventPlayingInstance)
    Private ReadOnly Finished As New HashSet(Of EventPlayingInstance)

    Public Sub New()
        Text = "Project Recorder"
        Size = New Size(500, 400)
        Controls.Add(Log)
    End Sub

    ''' <summary>
    ''' Only live updates are asked for, so ModificationDone below is never needed and does nothing.
    ''' </summary>
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        ' All lines from one status share its report time, which CLng converts to Long before
        ' formatting.
        Dim time = Utils.GetTimeAsString(CLng(Status.TimeOfReport), True)
        For Each i In Status.EventsPlaying
            If Started.Add(i) Then Log.AppendText(time & "  Started  " & i.Evt.Name & vbCrLf)
        Next
        ' ToList makes a copy of JustFinishedEvents, and the loop runs over that copy.
        For Each i In Status.JustFinishedEvents.ToList
            If Finished.Add(i) Then Log.AppendText(time & "  Finished " & i.Evt.Name & vbCrLf)
        Next
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
