Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window's jobs, run from its menus, toolbox, list and panels on events A, B and C, each with one action (A1, B1, C1).</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Backing field of Window. It stays Nothing in tests that never touch the window, so Dispose
    ''' closes only a window that was opened.
    ''' </summary>
    Private _Window As Main
    ''' <summary>
    ''' Start list of this test's project with A, B and C; Names and Ev read it unless given another
    ''' list.
    ''' </summary>
    Private ReadOnly List As EvtList

    ''' <summary>Opened on first use, on the thread that runs the test, as the program's one window is on its own.</summary>
    Private ReadOnly Property Window As Main
        Get
            ' Created on first use, and DoEvents lets the window's loading and first layout run
            ' before the test acts on it.
            If _Window Is Nothing Then
                _Window = New Main
                _Window.Show()
                Application.DoEvents()
            End If
            Return _Window
        End Get
    End Property

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from a new project whose
    ''' start list holds A, B and C. Each event has one 5000 ms delay named A1, B1 or C1.
    ''' </summary>
    Public Sub New()
        MainProject.OpenedProject = New Project
        List = MainProject.OpenedProject.StartEventList
        For Each name In {"A", "B", "C"}
            Dim ev As New Evt(name, List)
            ev.Actions.Add(New DelayAction With {.Parent = ev, .Name = name & "1", .Length = 5000})
            List.Events.Add(ev)
        Next
        ' Action rows are shown, which the row heights in ClickRow and the selection counts rely
        ' on.
        DalnoVia.My.MySettings.Default.ShowEventActions = True
        ' As Boot joins them, without the engine's reports that need the window all along.
        AddHandler DalnoVia.Editor.Editor.ModificationDone, AddressOf InterfaceSystem.InterfaceSystem.ModificationDone
        DalnoVia.Engine.Engine.Initialize()
    End Sub

    ''' <summary>
    ''' Runs after each test. Pending dialog steps are dropped so they can't answer a later test's
    ''' dialogs, and the handler added in New is removed so it isn't attached twice. MainForm is
    ''' cleared before the window closes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ForgetDialogs()
        ' The program ends with its window; here the next tests run without it.
        RemoveHandler DalnoVia.Editor.Editor.ModificationDone, AddressOf InterfaceSystem.InterfaceSystem.ModificationDone
        ' The next test's Main is expected to register itself here, as
        ' TheMainWindowOpensWithItsToolbox checks.
        InterfaceSystem.InterfaceSystem.MainForm = Nothing
        _Window?.Close()
    End Sub

    ''' <summary>
    ''' Selects the given events and actions as one selection; with no arguments an empty list is
    ''' passed.
    ''' </summary>
    Private Sub SelectObjects(ParamArray objects() As Object)
        Window.EventListViewer1.SelectObj(objects.ToList)
    End Sub

    ''' <summary>
    ''' Joins event names with commas, such as "A,B,C" for the starting list; another list can be
    ''' given.
    ''' </summary>
    Private Function Names(Optional ofList As EvtList = Nothing) As String
        Return String.Join(",", If(ofList, List).Events.Select(Function(ev) ev.Name))
    End Function

    Private Function Ev(index As Integer) As Evt
        Return List.Events(index)
    End Function

    ''' <summary>Opens a menu and its sub-menus, so the items they build on opening exist, and closes them again.</summary>
    Private Sub Open(ParamArray menus() As ToolStripMenuItem)
        ' Opens outer menus first, so each sub-menu's parent is open when it is shown.
        For Each menu In menus
            menu.ShowDropDown()
        Next
        ' Closes in reverse, deepest first, so no parent is hidden while its child is still open.
        For Each menu In menus.Reverse
            menu.HideDropDown()
        Next
    End Sub

    <Fact>
    Public Sub CopyAndPasteInsertCopiesAfterTheSelection()
        ' With C selected, the paste goes after it, giving A,B,C,A. The pasted event is a new
        ' object owned by the list, and its action's Parent is the copy, not A.
        Dim a = Ev(0)
        SelectObjects(a)
        Run(Window.CopyToolStripMenuItem)
        SelectObjects(Ev(2))
        Run(Window.PasteToolStripMenuItem)
        Assert.Equal("A,B,C,A", Names())
        Assert.NotSame(a, Ev(3))
        Assert.Same(List, Ev(3).List)
        Assert.Same(Ev(3), Ev(3).Actions(0).Parent)

        ' An action pasted onto B goes after B's own action. One Undo removes only that paste,
        ' leaving B1 alone.
        SelectObjects(a.Actions(0))
        Run(Window.CopyToolStripMenuItem)
        SelectObjects(Ev(1))
        Run(Window.PasteToolStripMenuItem)
        Assert.Equal({"B1", "A1"}, Ev(1).Actions.Select(Function(act) act.Name))
        Assert.Same(Ev(1), Ev(1).Actions(1).Parent)
        DalnoVia.Editor.Editor.Undo()
        Assert.Single(Ev(1).Actions)
    End Sub

    <Fact>
    Public Sub CutKeepsTheSelectionAndUndoPutsItBack()
        ' Cut removes B and puts that same object, not a copy, on the window's clipboard as a
        ' one-item list; Undo restores the order.
        Dim b = Ev(1)
        SelectObjects(b)
        Run(Window.CutToolStripMenuItem)
        Assert.Equal("A,C", Names())
        Assert.Same(b, CType(Window.Clipboard, List(Of Object)).Single)
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
    End Sub

    <Fact>
    Public Sub DuplicateMakesACopyAndAsStarterTheSameObject()
        ' Duplicate puts a copy after A1, then Duplicate as reference inserts A1 itself right
        ' after A1. That pushes the copy, still named A1, to the third place.
        Dim a1 = Ev(0).Actions(0)
        SelectObjects(a1)
        Run(Window.DuplicateElementToolStripMenuItem)
        Run(Window.DuplicateElementAsReferenceToolStripMenuItem)
        Assert.Equal(3, Ev(0).Actions.Count)
        Assert.Same(a1, Ev(0).Actions(1))
        Assert.NotSame(a1, Ev(0).Actions(2))
        Assert.Equal("A1", Ev(0).Actions(2).Name)
    End Sub

    <Fact>
    Public Sub DeleteRemovesEventsAndActionsOfOtherEventsUndoably()
        ' Event A and C's action are deleted together, so the list is B,C and C, now second, has
        ' no actions. Two Undo calls are used to restore both.
        SelectObjects(Ev(0), Ev(2).Actions(0))
        Run(Window.DeleteElementToolStripMenuItem)
        Assert.Equal("B,C", Names())
        Assert.Empty(Ev(1).Actions)
        DalnoVia.Editor.Editor.Undo()
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
        Assert.Single(Ev(2).Actions)
    End Sub

    <Fact>
    Public Sub TheFinderReplacesTextInNamesUndoably()
        ' Answer queues the search text "1" and the replacement "-one" for the next two dialogs.
        ' Only action names contain 1, so the events stay A,B,C, and one Undo restores C1.
        Dim finder = Window.FindReplaceToolStripMenuItem
        Answer("1", "-one")
        Run(finder)
        Assert.Equal({"A-one", "B-one", "C-one"}, List.Events.Select(Function(e) e.Actions(0).Name))
        Assert.Equal("A,B,C", Names())
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("C1", Ev(2).Actions(0).Name)
    End Sub

    <Fact>
    Public Sub NewEventsGoBeforeOrAfterTheSelectionOrAtTheEnd()
        ' With B1 selected, Before and After place new events around B, the action's event, and
        ' plain New Event appends at the end: A,n,B,n,C,n.
        SelectObjects(Ev(1).Actions(0))
        Run(Window.NewEventBeforeToolStripMenuItem)
        Run(Window.NewEventAfterToolStripMenuItem)
        Run(Window.NewEventToolStripMenuItem)
        Dim n = Evt.DefaultName
        Assert.Equal(String.Join(",", {"A", n, "B", n, "C", n}), Names())
        Assert.Same(List, Ev(5).List)

        ' With an empty list and nothing selected, New Event still adds one event.
        List.Events.Clear()
        SelectObjects()
        Run(Window.NewEventToolStripMenuItem)
        Assert.Equal(n, Names())
    End Sub

    <Fact>
    Public Sub EditEventOpensTheEditorOfTheSelectedActionsEvent()
        ' The editor window is found by its title, the event's name B. It is closed so it doesn't
        ' stay among OpenForms for later tests.
        SelectObjects(Ev(1).Actions(0))
        Run(Window.EditEventToolStripMenuItem)
        Dim editor = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "B")
        Assert.Single(editor.Controls.OfType(Of EventEditor))
        editor.Close()
    End Sub

    <Fact>
    Public Sub DuplicateAndDeleteEventWorkOnTheSelectedActionsEvent()
        ' Duplicate inserts a copy after B, then Duplicate as reference inserts B itself right
        ' after B. This gives A,B,B,B,C, with the same B at indices 1 and 2 and the copy at 3.
        Dim b = Ev(1)
        SelectObjects(b.Actions(0))
        Run(Window.DuplicateEventToolStripMenuItem)
        Run(Window.DuplicateEventAsReferenceToolStripMenuItem)
        Assert.Equal("A,B,B,B,C", Names())
        Assert.Same(b, Ev(2))
        Assert.NotSame(b, Ev(3))
        ' Deleting the copy leaves four events, and two of them are B.
        SelectObjects(Ev(3))
        Run(Window.DeleteEventToolStripMenuItem)
        Assert.Equal(4, List.Events.Count)
        Assert.Equal(2, List.Events.Where(Function(e) e Is b).Count)
    End Sub

    <Fact>
    Public Sub MovesStopAtTheEndsAndUndoTogether()
        ' A is already first, so moving A and B up leaves the order. Moving them down puts both
        ' after C, giving C,A,B, and one Undo reverts that move.
        SelectObjects(Ev(0), Ev(1))
        Run(Window.MoveUpToolStripMenuItem)
        Assert.Equal("A,B,C", Names())
        Run(Window.MoveDownToolStripMenuItem)
        Assert.Equal("C,A,B", Names())
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
    End Sub

    <Fact>
    Public Sub EventsAndActionsAreCopiedOrMovedToAnotherList()
        ' Other is added as the project's second list. Open builds the submenus that the window
        ' fills when they open, and their item 1 is the entry that reaches Other, as the asserts
        ' show.
        Dim other As New EvtList("Other")
        MainProject.OpenedProject.EventLists.Add(other)
        Dim a = Ev(0)
        SelectObjects(a)
        Open(Window.EventToolStripMenuItem)
        Open(Window.ActionToolStripMenuItem)
        Run(Window.CopyToAnotherEventsListToolStripMenuItem.DropDownItems(1))
        Run(Window.CopyAsReferenceToAnotherEventsListToolStripMenuItem.DropDownItems(1))
        ' A plain copy is a new event whose List is Other, while a copy as reference puts A itself
        ' into Other.
        Assert.Equal("A,A", Names(other))
        Assert.Same(other, other.Events(0).List)
        Assert.Same(a, other.Events(1))

        ' Moving C1 to Other puts it in a new event, the third there, which becomes its Parent; C
        ' is left with no actions.
        SelectObjects(Ev(2).Actions(0))
        Run(Window.MoveToAnotherEventsListToolStripMenuItem1.DropDownItems(1))
        Assert.Empty(Ev(2).Actions)
        Dim holder = other.Events(2)
        Assert.Equal("C1", holder.Actions.Single.Name)
        Assert.Same(holder, holder.Actions(0).Parent)
    End Sub

    <Fact>
    Public Sub ThePlayButtonPlaysTheEventDefinedAsNext()
        ' B is marked as next. In live mode the next-event button plays B, and a second press
        ' moves on to C.
        SelectObjects(Ev(1))
        Run(Window.DefineAsNextLineToolStripMenuItem)
        Window.editmodebtn.PerformClick()
        Window.LiveRibbon1.NextEventButton.PerformClick()
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(1)) IsNot Nothing))
        ' The next press plays the event after it.
        Window.LiveRibbon1.NextEventButton.PerformClick()
        Window.editmodebtn.PerformClick()
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(2)) IsNot Nothing))
        ' A, before the mark, is never played; the reset at the end stops what is still playing
        ' for later tests.
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
    End Sub

    <Fact>
    Public Sub ResettingTheLiveStatusStopsEverythingAndIdlesIt()
        ' A loops forever and C is preloaded. The reset must stop A, drop every looper and
        ' preload, and set each event's Status back to IDLE.
        Ev(0).LoopEvent = Evt.LoopMode.LoopInfinite
        DalnoVia.Engine.Engine.Play(Ev(0))
        DalnoVia.Engine.Engine.Preload(Ev(2))
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing AndAlso Ev(2).Status = Evt.EventStatus.Preloaded))
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        Assert.Empty(DalnoVia.Engine.Engine.EventLoopers)
        Assert.DoesNotContain(Ev(2), DalnoVia.Engine.Engine.PreloadedEvents)
        Assert.All(List.Events, Sub(e) Assert.Equal(Evt.EventStatus.IDLE, e.Status))
    End Sub

    <Fact>
    Public Sub ViewTogglesAreStoredInTheSettings()
        ' TotalHeight is taken with action rows shown and must shrink once the toggle hides them.
        Dim rowsWithActions = Window.EventListViewer1.TotalHeight
        Run(Window.ShowEventActionsToolStripMenuItem)
        Assert.False(DalnoVia.My.MySettings.Default.ShowEventActions)
        Assert.True(Window.EventListViewer1.TotalHeight < rowsWithActions)
        ' The ribbon toggle is run twice, so both its checked and unchecked states are compared
        ' with the setting.
        For i = 1 To 2
            Run(Window.FixRibbonHeightToolStripMenuItem)
            Assert.Equal(Window.FixRibbonHeightToolStripMenuItem.Checked, DalnoVia.My.MySettings.Default.FixRibbonHeight)
        Next
        ' A fixed ribbon leaves a window too low for it as it is.
        DalnoVia.My.MySettings.Default.FixRibbonHeight = True
        Window.Height = 150
        Application.DoEvents()
        ' The setting is turned off again so later tests start without a fixed ribbon.
        DalnoVia.My.MySettings.Default.FixRibbonHeight = False
    End Sub

    <Fact>
    Public Sub AnEditToNothingIsNamedInTheEditMenu()
        ' Editing Comment to Nothing gives an Undo text that ends in "to " with nothing after it.
        ' The Edit menu is opened so its Undo text is current.
        DalnoVia.Editor.Editor.Edit(Ev(0), "Comment", Nothing)
        Open(Window.EditToolStripMenuItem)
        Assert.Equal("Undo Change A's Comment to ", Window.UndoToolStripMenuItem.Text)
        ' Editing two events at once names them by count, with no space before "elements".
        DalnoVia.Editor.Editor.EditMultiple(New List(Of Object) From {Ev(1), Ev(2)}, "Comment", Nothing)
        Open(Window.EditToolStripMenuItem)
        Assert.Equal("Undo Change Comment of 2elements to ", Window.UndoToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub AnEventListIsExportedAndImportedAgain()
        ' The same path answers the export save dialog and then the import open dialog.
        Dim file = Path.Combine(NewFolder(), "list.alb")
        Answer(file)
        Run(Window.ExportToolStripMenuItem)
        Answer(file)
        Run(Window.ImportToolStripMenuItem1)
        ' The imported list is added as the project's second list. The viewer shows it, and its
        ' events point to it as their List.
        Dim imported = MainProject.OpenedProject.EventLists(1)
        Assert.Same(imported, Window.EventListViewer1.StartEventList)
        Assert.Equal("A,B,C", Names(imported))
        Assert.Same(imported, imported.Events(0).List)
    End Sub

    ''' <summary>Makes the program's folder as its start does, from the user's application data in a new folder; gives back the one it replaced.</summary>
    Private Function NewAppFolder() As String
        ' XDG_CONFIG_HOME points to a new folder and AppFolder is blanked, so
        ' InitializeEnvironment, as at start-up, fills AppFolder again there; callers restore the
        ' returned value.
        Dim previous = DalnoVia.My.MySettings.Default.AppFolder
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", NewFolder())
        DalnoVia.My.MySettings.Default.AppFolder = ""
        DalnoVia.SoftwareEnvironment.SoftwareEnvironment.InitializeEnvironment()
        Return previous
    End Function

    ''' <summary>
    ''' The first two drop-down items are skipped; the tests read only the entries after them.
    ''' </summary>
    Private Function Items(menu As ToolStripMenuItem) As List(Of ToolStripItem)
        Return menu.DropDownItems.Cast(Of ToolStripItem).Skip(2).ToList
    End Function

    <Fact>
    Public Sub SavedAndOpenedProjectsAreRecentLatestFirst()
        Dim settings = DalnoVia.My.MySettings.Default
        ' RecentProjects is emptied so that only the two saves below are listed, with the later
        ' save first: two, one.
        Dim appFolder = NewAppFolder(), recent = settings.RecentProjects, folder = NewFolder()
        settings.RecentProjects = Nothing
        Answer(folder & "/one.alb")
        Run(Window.SaveAsToolStripMenuItem)
        Answer(folder & "/two.alb")
        Run(Window.SaveAsToolStripMenuItem)
        Open(Window.ProjectToolStripMenuItem, Window.OpenRecentToolStripMenuItem)
        Assert.Equal({"two", "one"}, Items(Window.OpenRecentToolStripMenuItem).Select(Function(i) i.Text))
        ' Opening the second entry, one.alb, must make it the open project and move it to the
        ' front of RecentProjects.
        Run(Items(Window.OpenRecentToolStripMenuItem)(1))
        Dim opened = MainProject.OpenedProject.FilePath, first = settings.RecentProjects(0)
        ' Settings are restored before the asserts, so a failing assert doesn't leave them
        ' changed.
        settings.AppFolder = appFolder
        settings.RecentProjects = recent
        Assert.Equal(folder & "/one.alb", opened)
        Assert.Equal(opened, first)
    End Sub

    <Fact>
    Public Sub AProjectTemplateIsSavedAndAProjectStartsFromIt()
        ' The template is saved under the typed name Show. A new edited project then starts from
        ' it through the New from Workspace menu.
        Dim appFolder = NewAppFolder()
        MainProject.OpenedProject.Name = "Show"
        Answer("Show")
        Run(Window.SaveAsTemplateToolStripMenuItem1)
        MainProject.OpenedProject = New Project With {.Edited = True}
        Open(Window.ProjectToolStripMenuItem, Window.NewFromWorkspaceToolStripMenuItem)
        ' The edits are dropped once: a second question would be cancelled.
        OnDialogs(Sub(dialog) dialog.DialogResult = DialogResult.No, Sub(dialog) dialog.DialogResult = DialogResult.Cancel)
        ' The template's entry is picked by its text among the items the opened submenu built.
        Run(Items(Window.NewFromWorkspaceToolStripMenuItem).Single(Function(i) i.Text = "Show"))
        ForgetDialogs()
        DalnoVia.My.MySettings.Default.AppFolder = appFolder
        Assert.Equal("Show", MainProject.OpenedProject.Name)
        Assert.Equal("A,B,C", Names(MainProject.OpenedProject.StartEventList))
        ' The project made from the template keeps its name and events but has no file path.
        Assert.Equal("", MainProject.OpenedProject.FilePath)
    End Sub

    <Fact>
    Public Sub AnEventListTemplateIsSavedAndOpenedAsACopy()
        ' The start list is saved as the template Show. Opening it adds a second list, a copy with
        ' the same event names, which the viewer then shows.
        Dim appFolder = NewAppFolder()
        Answer("Show")
        Run(Window.SaveAsTemplateToolStripMenuItem)
        Open(Window.EventsListsToolStripMenuItem, Window.OpenTemplateToolStripMenuItem)
        Run(Window.OpenTemplateToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Show"))
        DalnoVia.My.MySettings.Default.AppFolder = appFolder
        Assert.Equal(2, MainProject.OpenedProject.EventLists.Count)
        Assert.Equal("A,B,C", Names(Window.EventListViewer1.StartEventList))
        Assert.NotSame(List, Window.EventListViewer1.StartEventList)
    End Sub

    <Fact>
    Public Sub DeletingTheStarterListMakesAnotherTheStarter()
        ' Answer("") handles the confirmation: a dialog with no text box is answered Yes. The
        ' remaining list, Other, must become the starter for both project and viewer.
        Dim other As New EvtList("Other")
        MainProject.OpenedProject.EventLists.Add(other)
        Answer("")
        Run(Window.DeleteToolStripMenuItem)
        Assert.Same(other, MainProject.OpenedProject.StartEventList)
        Assert.Same(other, Window.EventListViewer1.StartEventList)
    End Sub

    <Fact>
    Public Sub ImportMergesTheListsAndMediaOfAnotherProject()
        ' A project with a list named Extra and one WAV is saved to a file. Importing it appends
        ' Extra after Main and adds the media with the same file path.
        Dim folder = NewFolder()
        Dim project As New Project
        project.EventLists(0).Name = "Extra"
        project.MediaList.Add(New Media(ConstantWav(folder, 0.1, 0.1)))
        Dim file = Path.Combine(folder, "other.alb")
        DalnoVia.ProjectManagement.SaveObject(project, file)
        Answer(file)
        Run(Window.ImportToolStripMenuItem)
        Assert.Equal({"Main", "Extra"}, MainProject.OpenedProject.EventLists.Select(Function(l) l.Name))
        Assert.Equal(project.MediaList(0).FilePath, MainProject.OpenedProject.MediaList.Single.FilePath)
    End Sub

    ''' <summary>
    ''' Finds the first edit-row control whose Tag, as text, matches the column passed in.
    ''' </summary>
    Private Function EditRow(column As String) As Control
        Return AllControls(Window.EventListViewer1).First(Function(c) c.Tag IsNot Nothing AndAlso c.Tag.ToString = column)
    End Function

    ''' <summary>Clicks the row of an event or action, as the list lays rows out: from 25 px, events 25 px high, actions 22.</summary>
    Private Sub ClickRow(obj As Object)
        ' Rows start at y = 25: each event is 25 px, followed by its actions at 22 px each.
        Dim rows = List.Events.SelectMany(Function(ev) {Tuple.Create(CObj(ev), 25)}.Concat(ev.Actions.Select(Function(act) Tuple.Create(CObj(act), 22))))
        ' Sums the rows above the first one that is obj, and +10 lands inside that row. For B: 25
        ' + (25 for A + 22 for A1) + 10 = 82.
        Dim y = 25 + rows.TakeWhile(Function(row) row.Item1 IsNot obj).Sum(Function(row) row.Item2) + 10
        Window.EventListViewer1.PBox_MouseClick(Window.EventListViewer1, New MouseEventArgs(MouseButtons.Left, 1, 100, y, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks an icon at the right end of the first row, as the list lays them out (four in Edit mode, three in Live mode).</summary>
    Private Sub ClickIcon(icon As Integer, icons As Integer)
        Dim viewer = Window.EventListViewer1
        ' Counting back from the right edge, less the scroll bar and a 5 px margin, each icon
        ' takes 45 px. Icon i of n lies (n − i) slots back, and +12 aims inside it. For icon 1 of
        ' 3, an 800 px viewer and a 17 px bar: 800 − 17 − 5 − 90 + 12 = 700.
        Dim x = viewer.Width - SystemInformation.VerticalScrollBarWidth - 5 - (icons - icon) * (20 + 25) + 12
        ' y = 37 is 12 px into the first row, which starts at 25.
        viewer.PBox_MouseClick(viewer, New MouseEventArgs(MouseButtons.Left, 1, x, 37, 0))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensWithItsToolbox()
        ' Creating Main is expected to register it as the interface system's MainForm and show the
        ' toolbox.
        Assert.Same(Window, InterfaceSystem.InterfaceSystem.MainForm)
        Assert.True(Window.Actioncreator1.Visible)
    End Sub

    <Fact>
    Public Sub TheToolboxAddsEventsAndActionsAtTheSelection()
        ' With A selected, the toolbox's New Event goes after A. Play Audio is added to A after
        ' A1, and one Undo removes only the audio action.
        SelectObjects(Ev(0))
        Press(Window, "Toolbox")
        Press(Window.Actioncreator1, "New Event")
        Press(Window.Actioncreator1, "Play Audio")
        Assert.Equal(String.Join(",", {"A", Evt.DefaultName, "B", "C"}), Names())
        Assert.Same(List, Ev(1).List)
        Assert.IsType(Of PlayAudio)(Ev(0).Actions(1))
        Assert.Same(Ev(0), Ev(0).Actions(1).Parent)
        DalnoVia.Editor.Editor.Undo()
        Assert.Single(Ev(0).Actions)
    End Sub

    <Fact>
    Public Sub LiveModeShowsTheLivePanelAndEditModeBringsTheEditorBack()
        ' The EventEditor panel found here must be the same control when edit mode returns. Live
        ' mode shows the LiveRibbon, which stays visible when the selection changes.
        SelectObjects(Ev(0))
        Dim editor = AllControls(Window).OfType(Of EventEditor).Single
        Assert.True(editor.Visible)
        Window.editmodebtn.PerformClick()
        Assert.True(Window.LiveRibbon1.Visible)
        SelectObjects(Ev(1))
        Assert.True(Window.LiveRibbon1.Visible)
        Window.editmodebtn.PerformClick()
        Assert.True(editor.Visible)
        Assert.False(Window.LiveRibbon1.Visible)
    End Sub

    <Fact>
    Public Sub TheEventPanelEditsTheSelectedEventUndoably()
        ' The first TextBox edits the name and the only NumericUpDown edits the loops. Each change
        ' is its own undo step, so two Undo calls restore the name A.
        SelectObjects(Ev(0))
        Dim editor = AllControls(Window).OfType(Of EventEditor).Single
        AllControls(editor).OfType(Of TextBox).First.Text = "Intro"
        AllControls(editor).OfType(Of NumericUpDown).Single.Value = 2
        Assert.Equal("Intro", Ev(0).Name)
        Assert.Equal(2, Ev(0).LoopEvent)
        DalnoVia.Editor.Editor.Undo()
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A", Ev(0).Name)
        ' A delay has no editor: selecting it opens no panel.
        SelectObjects(Ev(0).Actions(0))
        ' The same EventEditor must still be the only one after the delay is selected.
        Assert.Same(editor, AllControls(Window).OfType(Of EventEditor).Single)
    End Sub

    <Fact>
    Public Sub RowIconsPlayAndStopInLiveModeAndOpenTheEditorInEditMode()
        ' In live mode the first row shows three icons: 1 plays A and 2 stops it. Back in edit
        ' mode, icon 3 of 4 opens A's editor window, titled A.
        Window.editmodebtn.PerformClick()
        ClickIcon(1, 3)
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing))
        ClickIcon(2, 3)
        Window.editmodebtn.PerformClick()
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        ClickIcon(3, 4)
        Dim editor = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "A")
        Assert.Single(AllControls(editor).OfType(Of EventEditor))
        editor.Close()
    End Sub

    <Fact>
    Public Sub AStoppedEventPlaysNothingItHadQueued()
        ' A1 is cut to 300 ms and an audio action is added after it. A stop well before 300 ms,
        ' followed by a 500 ms wait, checks that the player never starts.
        Dim player As New AudioPlayer With {.Name = "Player"}
        Ev(0).Actions(0).Length = 300
        Ev(0).Actions.Add(New PlayAudio With {.Parent = Ev(0), .Device = player, .Media = New Media(ConstantWav(NewFolder(), 0.1, 0.1))})
        Window.editmodebtn.PerformClick()
        ClickIcon(1, 3)
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing))
        ClickIcon(2, 3)
        Threading.Thread.Sleep(500)
        Window.editmodebtn.PerformClick()
        Assert.False(player.IsPlaying)
    End Sub

    <Fact>
    Public Sub StopEndsAnEndlessLoop()
        ' The loop is waited on until it passes its second round, so it is really running before
        ' the stop. 200 ms later no instance or looper for A may remain.
        Ev(0).Actions(0).Length = 50
        Ev(0).LoopEvent = Evt.LoopMode.LoopInfinite
        Window.editmodebtn.PerformClick()
        ClickIcon(1, 3)
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.EventLoopers.Any(Function(l) l.EvtToLoop Is Ev(0) AndAlso l.CurrentLoopNumber > 2)))
        ClickIcon(2, 3)
        Threading.Thread.Sleep(200)
        Window.editmodebtn.PerformClick()
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        Assert.DoesNotContain(DalnoVia.Engine.Engine.EventLoopers, Function(l) l.EvtToLoop Is Ev(0))
    End Sub

    <Fact>
    Public Sub AContinuousListPreloadsTheNextEventWhenOneStarts()
        Window.editmodebtn.PerformClick()
        ' The mode is toggled on each pass, and the first toggle is expected to leave it off.
        ' WaitFor gives False after 2 s if B never gets preloaded, so one check covers both
        ' states.
        For Each continuous In {False, True}
            Run(Window.ContinuousModeToolStripMenuItem)
            Assert.Equal(continuous, List.IsContinuous)
            ClickIcon(1, 3)
            Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing))
            Assert.Equal(continuous, WaitFor(Function() Ev(1).Status = Evt.EventStatus.Preloaded))
            ' Stopping A after each pass means the next pass starts it fresh.
            ClickIcon(2, 3)
        Next
        Window.editmodebtn.PerformClick()
    End Sub

    <Fact>
    Public Sub TheEditRowSetsDevicesLoopsCuesAndOrder()
        ' The player is added to the audio setup so the Device combo can offer it. ListAdd makes
        ' the audio action B's second action, and clicking its row fills the edit row.
        Dim player As New AudioPlayer With {.Name = "Player"}
        MainProject.OpenedProject.AudioSetup.Devices.Add(New DalnoVia.Setup.Audio.AudioSetup.DeviceConnections(player))
        Dim play As New PlayAudio With {.Parent = Ev(1)}
        DalnoVia.Editor.Editor.ListAdd(Ev(1), Ev(1).Actions, play)
        ClickRow(play)
        CType(EditRow(EventListViewer.ColumnsTypes.Device), ComboBox).SelectedItem = player
        Assert.Same(player, play.Device)
        ' Number index 0 moves the action to the front of B's actions.
        CType(EditRow(EventListViewer.ColumnsTypes.Number), ComboBox).SelectedIndex = 0
        Assert.Same(play, Ev(1).Actions(0))

        ClickRow(Ev(2))
        ' Choosing index 2 for C, already third, leaves the order unchanged.
        CType(EditRow(EventListViewer.ColumnsTypes.Number), ComboBox).SelectedIndex = 2
        Assert.Equal("A,B,C", Names())
        ' LoopAmount index 0 maps to −1 and index 3 to three loops.
        CType(EditRow(EventListViewer.ColumnsTypes.LoopAmount), ComboBox).SelectedIndex = 0
        Assert.Equal(-1, Ev(2).LoopEvent)
        CType(EditRow(EventListViewer.ColumnsTypes.LoopAmount), ComboBox).SelectedIndex = 3
        Assert.Equal(3, Ev(2).LoopEvent)
        ' The cues window is titled with the event name plus " - Cues", and its Add button gives C
        ' one cue.
        Press(Window.EventListViewer1, "Open Cues")
        Dim cues = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "C - Cues")
        Press(cues, "Add")
        cues.Close()
        Assert.Single(Ev(2).Cues)
        ' More loops than the list offers show no item.
        Ev(0).LoopEvent = 25
        ClickRow(Ev(0))
        Assert.Equal(-1, CType(EditRow(EventListViewer.ColumnsTypes.LoopAmount), ComboBox).SelectedIndex)
        ' Showing no item must not change the event's 25 loops.
        Assert.Equal(25, Ev(0).LoopEvent)
    End Sub

    <Fact>
    Public Sub ReachSelectsAnEventByNumberOrName()
        ' Reach accepts a 1-based number, where "2" selects B, or a name, where "c" selects C
        ' despite the case.
        Answer("2")
        Run(Window.ReachToolStripMenuItem)
        Assert.Same(Ev(1), Window.EventListViewer1.GetSelectedObjects.Single)
        Answer("c")
        Run(Window.ReachToolStripMenuItem)
        Assert.Same(Ev(2), Window.EventListViewer1.GetSelectedObjects.Single)
        ' Reaching a row further down scrolls to it and draws the list as a full redraw does.
        For i = 1 To 40
            List.Events.Add(New Evt("More " & i, List))
        Next
        Window.EventListViewer1.DrawList()
        SelectObjects(Ev(0))
        Answer("20")
        Run(Window.ReachToolStripMenuItem)
        ' The image left by Reach is kept and compared pixel by pixel with one drawn by a full
        ' DrawList right after.
        Dim picture = Window.EventListViewer1.Controls.OfType(Of PictureBox).Single
        Dim reached = Pixels(picture.Image)
        Window.EventListViewer1.DrawList()
        Assert.Equal(Pixels(picture.Image), reached)
    End Sub

    Private Shared Function Pixels(image As Image) As Integer()
        ' In 32 bpp ARGB each row holds exactly Width × 4 bytes, so one copy of Width × Height
        ' integers takes every pixel, row after row.
        Dim bitmap = CType(image, Bitmap)
        Dim data = bitmap.LockBits(New Rectangle(Point.Empty, bitmap.Size), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim result(bitmap.Width * bitmap.Height - 1) As Integer
        Runtime.InteropServices.Marshal.Copy(data.Scan0, result, 0, result.Length)
        ' The lock is released before returning, so the image can be drawn again.
        bitmap.UnlockBits(data)
        Return result
    End Function

    <Fact>
    Public Sub TheOrderEditorReordersOnOKOnly()
        Dim events = List.Events
        ' Each pass selects C in the order dialog and moves it up. OK reorders to A,C,B, and on
        ' the Cancel pass that order stays.
        For Each button In {"OK", "Cancel"}
            OnDialogs(Sub(dialog)
                          AllControls(dialog).OfType(Of ListBox).Single.SelectedIndex = 2
                          Press(dialog, "Up")
                          Press(dialog, button)
                      End Sub)
            Run(Window.EditEventsOrderToolStripMenuItem)
            Assert.Equal("A,C,B", Names())
        Next
        ' The list keeps its Events collection rather than getting a new one. A row click
        ' afterwards selects the event now second, C.
        Assert.Same(events, List.Events)
        ClickRow(Ev(1))
        Assert.Same(Ev(1), Window.EventListViewer1.GetSelectedObjects.Single)
    End Sub

    <Fact>
    Public Sub SelectAllTakesEachShownRowOnceAndFillsTheEditRow()
        ' Duplicating A as reference shows it twice, so four events with one action each make 8
        ' rows. A and A1 are each counted at both places they are shown.
        SelectObjects(Ev(0))
        Run(Window.DuplicateElementAsReferenceToolStripMenuItem)
        Run(Window.SelectAllToolStripMenuItem)
        Assert.Equal(8, Window.EventListViewer1.GetSelectedObjects.Count)
        Assert.Equal("<Multiple elements selected>", EditRow(EventListViewer.ColumnsTypes.ObjName).Text)
    End Sub

    <Fact>
    Public Sub DeletingTheSelectedEventLeavesTheEventCommandsDisabled()
        ' With the selected event deleted, commands that act on a selection, such as New Event
        ' Before and Delete, are expected to be disabled.
        SelectObjects(Ev(1))
        Run(Window.DeleteEventToolStripMenuItem)
        Assert.Equal("A,C", Names())
        Assert.False(Window.NewEventBeforeToolStripMenuItem.Enabled)
        Assert.False(Window.DeleteElementToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub TheListEditorsReorderRecentProjectsAndRenameOrDeleteTemplates()
        Dim settings = DalnoVia.My.MySettings.Default
        Dim recent = settings.RecentProjects
        ' With x,y,z, moving z up gives x,z,y. Removing index 0, x, leaves z,y, which OK stores.
        settings.RecentProjects = New System.Collections.Specialized.StringCollection From {"x.alb", "y.alb", "z.alb"}
        OnDialogs(Sub(dialog)
                      Dim items = AllControls(dialog).OfType(Of ListBox).Single
                      items.SelectedIndex = 2
                      Press(dialog, "Up")
                      items.SelectedIndex = 0
                      Press(dialog, "Remove")
                      Press(dialog, "OK")
                  End Sub)
        Run(Window.ManageListToolStripMenuItem1)
        Assert.Equal({"z.alb", "y.alb"}, settings.RecentProjects.Cast(Of String))
        settings.RecentProjects = recent

        Dim appFolder = settings.AppFolder
        ' A new AppFolder gets a project template folder holding two empty files, one.alb and
        ' two.alb.
        settings.AppFolder = NewFolder() & "/"
        Dim templates = Directory.CreateDirectory(settings.AppFolder & "Templates/Projects").FullName
        File.WriteAllText(Path.Combine(templates, "one.alb"), "")
        File.WriteAllText(Path.Combine(templates, "two.alb"), "")
        OnDialogs(Sub(dialog)
                      AllControls(dialog).OfType(Of ListBox).Single.SelectedItem = "one.alb"
                      ' Rename is pressed through BeginInvoke, so the step returns before the
                      ' modal rename dialog opens. The next step, Typed, then answers that dialog
                      ' with first.alb.
                      dialog.BeginInvoke(Sub() Press(dialog, "Rename"))
                  End Sub, Typed("first.alb"),
                  Sub(dialog)
                      AllControls(dialog).OfType(Of ListBox).Single.SelectedItem = "two.alb"
                      Press(dialog, "Delete")
                      Press(dialog, "Close")
                  End Sub)
        Run(Window.ManageListToolStripMenuItem2)
        settings.AppFolder = appFolder
        Assert.Equal({"first.alb"}, Directory.GetFiles(templates).Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub ExportProjectGathersItsMediaAndTheProjectFileInAFolder()
        ' Export copies the media into the target folder and points FilePath there, leaving the
        ' source file in place. The project file is written there as its name plus .alb.
        Dim source = ConstantWav(NewFolder(), 0.1, 0.1)
        Dim media As New Media(source)
        MainProject.OpenedProject.MediaList.Add(media)
        Dim target = NewFolder()
        OnDialogs(Sub(dialog)
                      AllControls(dialog).OfType(Of TextBox).Single.Text = target
                      Press(dialog, "Export")
                  End Sub)
        Run(Window.ExportProjectToolStripMenuItem)
        Assert.Equal(Path.Combine(target, "tone.wav"), media.FilePath)
        Assert.True(File.Exists(media.FilePath))
        Assert.True(File.Exists(source))
        Assert.True(File.Exists(Path.Combine(target, MainProject.OpenedProject.Name & ".alb")))
    End Sub

    <Fact>
    Public Sub ToolWindowsOpenAndFollowTheShow()
        ' The reset first stops anything still playing from before.
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
        Dim other As New EvtList("Other")
        MainProject.OpenedProject.EventLists.Add(other)
        ' Each of these seven items is expected to open one tool window.
        For Each item In {Window.ProjectRecorderToolStripMenuItem, Window.DualModeToolStripMenuItem, Window.RemainingScreenToolStripMenuItem, Window.RemainingCuesScreenToolStripMenuItem,
                          Window.MediaManagerToolStripMenuItem, Window.ComputerMonitorToolStripMenuItem, Window.TimeEngineBenchmarkToolStripMenuItem}
            Run(item)
        Next
        Dim tools = Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Window).ToList
        Assert.Equal(7, tools.Count)
        Dim dual = tools.OfType(Of dualmode).Single
        ' Index 1 of the dual-mode combo picks the second list, Other, for its viewer.
        dual.Controls.OfType(Of ComboBox).Single.SelectedIndex = 1
        Assert.Same(other, AllControls(dual).OfType(Of EventListViewer).Single.StartEventList)

        DalnoVia.Engine.Engine.Play(Ev(0))
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing))
        ' After A plays, a refresh is expected to update the recorder's log and the remaining-time
        ' screen.
        InterfaceSystem.InterfaceSystem.Refresh(DalnoVia.Engine.Engine.WhatTimeIsIt)
        Assert.Contains("Started  A", tools.OfType(Of projectrecorder).Single.Controls(0).Text)
        Assert.StartsWith("End of Event A", tools.OfType(Of remainingscreen).Single.Label1.Text)
        ' The tools are closed and the live state is reset, so no window or playing event carries
        ' over.
        tools.ForEach(Sub(tool) tool.Close())
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
    End Sub
End Class
