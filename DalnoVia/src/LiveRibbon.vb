' A ribbon control that plays events in order, pauses playback, and shows live status. Its panel
' layout comes from the LiveRibbonPanels setting, read in groups of three. On load it builds that
' layout and registers with the interface system. On each engine status report it rewrites its
' three status labels.
Imports DalnoVia.InterfaceSystem

Public Class LiveRibbon

    Implements IInterfaceSystemComponent
    ''' <summary>The event the play button plays (Event > Define as next event); without one, the first event of the first list. Each press moves it to the event after the one played.</summary>
    Public NextEvent As Engine.Evt
    Private Sub NextEventButton_Click(sender As Object, e As EventArgs) Handles NextEventButton.Click
        ' This assumes the project has at least one event list. If that first list has no events,
        ' the click does nothing.
        Dim ev = If(NextEvent, MainProject.OpenedProject.EventLists(0).Events.FirstOrDefault)
        If ev Is Nothing Then Exit Sub
        Engine.Engine.Play(ev, False, Nothing)
        ' With three events, playing the one at index 2 gives 3, which is not below the count.
        ' NextEvent then becomes Nothing, so the next press starts again at the first list's first
        ' event.
        Dim following = ev.List.Events.IndexOf(ev) + 1
        NextEvent = If(following < ev.List.Events.Count, ev.List.Events(following), Nothing)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Engine.Engine.PauseAll()
    End Sub

    Private Sub liveribbon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InitializeCustomSpace()
        InterfaceSystem.InterfaceSystem.RegisterComponent(Me)
    End Sub


    Public Sub InitializeCustomSpace()
        ' The setting holds one triple per panel: tag, caption, then width. Nine entries give
        ' three columns.
        TableLayoutPanel1.ColumnCount = My.Settings.LiveRibbonPanels.Count / 3
        TableLayoutPanel1.RowCount = 1
        For i = 0 To My.Settings.LiveRibbonPanels.Count - 1
            ' For example, entry 4 maps to column 1 and takes the caption branch.
            Dim col As Integer = Math.Floor(i / 3)
            If i Mod 3 = 0 Then
                Dim GroupBox As New GroupBox
                TableLayoutPanel1.Controls.Add(GroupBox, col, 0)
                GroupBox.Tag = My.Settings.LiveRibbonPanels(i)
                GroupBox.Font = NextEventButton.Font
                GroupBox.Dock = DockStyle.Fill
            ElseIf i Mod 3 = 1 Then
                ' This works only because group boxes are added in column order, so a control's
                ' index equals its column.
                TableLayoutPanel1.Controls(col).Text = My.Settings.LiveRibbonPanels(i)
            Else
                ' A column style is added only when that column has none yet.
                If TableLayoutPanel1.ColumnStyles.Count < col + 1 Then _
                    TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle)
                ' "25%" gives a 25 percent column, while "120" gives a fixed width of 120.
                If My.Settings.LiveRibbonPanels(i).EndsWith("%") Then
                    TableLayoutPanel1.ColumnStyles(col).SizeType = SizeType.Percent
                    TableLayoutPanel1.ColumnStyles(col).Width = CType(Mid(My.Settings.LiveRibbonPanels(i), 1, My.Settings.LiveRibbonPanels(i).Length - 1), Single)
                Else
                    TableLayoutPanel1.ColumnStyles(col).SizeType = SizeType.Absolute
                    TableLayoutPanel1.ColumnStyles(col).Width = CType(My.Settings.LiveRibbonPanels(i), Single)
                End If
            End If
        Next
    End Sub

    Public Sub RefreshLiveInterface(status As Engine.EngineStatus) Implements IInterfaceSystemComponent.RefreshLiveInterface
        StatusL1.Text = InterfaceSystem.InterfaceSystem.GenerateGlobalStatus(status.TimeOfReport)
        StatusL3.Text = InterfaceSystem.InterfaceSystem.GenerateEventStatus(status.TimeOfReport)
        Dim statusl4cues As ColoredText = InterfaceSystem.InterfaceSystem.GenerateCuesText(status.TimeOfReport)
        ' If there is no cue text, the label is cleared. Otherwise the colored text is applied to
        ' it.
        If statusl4cues Is Nothing Then
            StatusL2.Text = ""
        Else
            statusl4cues.ApplyTo(StatusL2)
        End If
    End Sub

    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements IInterfaceSystemComponent.ModificationDone
    End Sub

    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = True Implements IInterfaceSystemComponent.ReceiveModificationsUpdates
End Class
