Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

''' <summary>Controls of the program's editors: the action tools, the time box, the device list, the roll bar and the event list view.</summary>
Public Class ControlTests
    Private Shared Function Hosted(Of T As Control)(control As T) As T
        Dim host As New Form
        host.Controls.Add(control)
        host.Show()
        Application.DoEvents()
        Return control
    End Function

    <Fact>
    Public Sub TheActionToolsWithoutAnActionIgnoreEdits()
        Dim tools = Hosted(New actiontools)
        tools.ComboBox1.SelectedIndex = 1
        tools.TextBox2.Text = "note"
        tools.Colorchooser1.Color = Color.Red
        Assert.Null(tools.action)
        tools.FindForm.Close()
    End Sub

    <Fact>
    Public Sub ATimeBoxOpensItsMenuOnARightClickOnly()
        Dim box = Hosted(New TimeTextBox)
        Dim press = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        press.Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.False(box.ContextMenuStrip.Visible)
        press.Invoke(box, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        Assert.True(box.ContextMenuStrip.Visible)
        box.ContextMenuStrip.Close()
        box.FindForm.Close()
    End Sub

    <Fact>
    Public Sub TheDeviceListTurnsItsNewDeviceButtonOffAndListsANewDevice()
        ' Not loaded, since its new-device button reads the main window's Devices menu then: only
        ' the list has a window, for its selection.
        Dim selector As New multideviceselector
        selector.ListView1.Handle.ToString()
        selector.HasManageDevicesButton = True
        selector.HasNewDeviceButton = False
        Assert.False(selector.HasNewDeviceButton)
        Dim chosen As List(Of Device) = Nothing
        AddHandler selector.DeviceChanged, Sub(devices) chosen = devices
        Dim player As New AudioPlayer With {.Name = "Player"}
        GetType(multideviceselector).GetMethod("Newdevice1_NewDeviceCreated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(selector, {player})
        Assert.Same(player, chosen.Single)
        ' The new-device button reads the Devices menu of the program's main window: the one made
        ' for it here, which shows no list, goes with the test.
        Dim made = DalnoVia.My.MyProject.Forms.Main
        InterfaceSystem.InterfaceSystem.UnregisterComponent(made.EventListViewer1)
        DalnoVia.My.MyProject.Forms.Main = Nothing
    End Sub

    <Fact>
    Public Sub ARollBarWaitsForItsStartAndEndsWhenShortened()
        Dim list = Hosted(Of ListView)(New ListView With {.View = View.Details, .Size = New Size(300, 200)})
        list.Columns.Add("Length", 100)
        Dim row = list.Items.Add("00:01")
        Dim bar As New rolldisplayer(1000, 500)
        list.FindForm.Controls.Add(bar)
        bar.PositionYourself(list, row.SubItems(0))
        bar.Length = 2000
        bar.Position = 700
        Assert.True(bar.Visible)
        bar.Length = 100
        Assert.True(bar.IsDisposed)
        list.FindForm.Close()
    End Sub

    <Fact>
    Public Sub TheEventListViewShowsAPlayedEventWithoutActionRows()
        DalnoVia.My.MySettings.Default.ShowEventActions = True
        Dim events As New EvtList("Main")
        Dim ev As New Evt("Song", events) With {.PostRoll = 2000}
        ev.Actions.Add(New DelayAction With {.Parent = ev, .Length = 1000})
        events.Events.Add(ev)
        Dim view = Hosted(New EventListView)
        view.LoadEvents(events, True)
        view.EventPlayed(ev, 0)
        ' The post-roll bar starts where the length ends, hidden until then.
        Assert.False(view.RollDisplayers.Last.Visible)
        view.EventPreloaded(ev)
        view.FindForm.Close()
    End Sub
End Class
