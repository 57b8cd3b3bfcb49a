' Holds the main window's menu commands and the wiring that links it to the project and the
' interface mode. On load it subscribes to project and mode changes and builds the bottom-tabbed
' ribbon, whose live panel the mode handler switches to. Edit and event commands share a few
' helpers (SelectedEvents, CopyOf, InsertAfterSelection, DeleteObjects, SendSelectionTo), so each
' user command becomes one or a few undoable Editor steps on the viewed event list. Cut and Copy
' store the selected objects in Clipboard, and Paste inserts copies of them. The Help menu doubles
' as a menu search: results are appended after the first SizeOfHelpMenu items, and
' OldSearchBoxSearch lets a one-character change refine the shown results instead of searching
' again.
Imports Utilities
Imports DalnoVia.Utility.Utils
Imports System.ComponentModel
Imports System.Windows.Forms.ToolStripItem

Partial Public Class Main
    Inherits Form

    Private EditorTabs As New List(Of Object)

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Main"

    ''' <summary>
    ''' Order matters: SizeOfHelpMenu is read here, before any search result exists, and the Help
    ''' search code treats every item past that count as a result. The ribbon holds the Toolbox as a
    ''' normal tab and the live panel as an unselectable one, so the tab bar cannot pick the live
    ''' panel and only the mode handler shows it.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Layout stays suspended while the docker and its panels are built, then one full layout
        ' runs at the end.
        SuspendLayout()
        'Set Mainform
        InterfaceSystem.MainForm = Me

        ' AddHandler only subscribes, so the title and mode look are not set here for the current
        ' state; they change on the next project change or mode toggle.
        AddHandler ProjectManagement.ProjectChanged, AddressOf ProjectChanged
        AddHandler InterfaceSystem.InterfaceModeChanged, AddressOf InterfaceModeChanged

        SelectEventList(MainProject.OpenedProject.StartEventList)
        EventListViewer1.StartEventList = MainProject.OpenedProject.StartEventList

        Ribbon = New Docker With {.TabBarPosition = DockStyle.Bottom, .AutoSizeTabTitles = True, .AutoHideTabBar = False}
        Ribbon.AddPanel(Docker.ConvertToPanel(Actioncreator1), "Toolbox")
        ' Kept in a field because InterfaceModeChanged transitions to this panel when live mode
        ' starts.
        LivePanel = Docker.ConvertToPanel(LiveRibbon1)
        Ribbon.AddUnselectablePanel(LivePanel)
        SplitContainer1.Panel2.Controls.Add(Ribbon)

        Ribbon.Dock = DockStyle.Fill


        'Set actioncreator event listviewer
        Actioncreator1.EventListViewer = EventListViewer1

        'Load Help Menu size
        SizeOfHelpMenu = HelpToolStripMenuItem.DropDownItems.Count

        ResumeLayout(True)
    End Sub
    ''' <summary>
    ''' Saving here also keeps the recent projects list and the Show menu choices written by the
    ''' handlers below.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Shows the first event list (index 0), not the project's starter list, and retitles the
    ''' window as "Name - SoftwareName".
    ''' </summary>
    Private Sub ProjectChanged()
        SelectEventList(0)
        Text = MainProject.OpenedProject.Name + " - " + My.Settings.SoftwareName
    End Sub
    ''' <summary>
    ''' Edit mode allows multi-selection and editing, shows the ribbon tabs and undoes the live
    ''' transition; any other mode hides the tabs, keeps a single selection, blocks edits and moves
    ''' the ribbon to the live panel.
    ''' </summary>
    Private Sub InterfaceModeChanged(newmode As InterfaceSystem.InterfaceMode)
        If newmode = InterfaceSystem.InterfaceMode.Edit Then
            editmodebtn.Text = "Edit Mode"
            editmodebtn.ForeColor = Color.White
            editmodebtn.BackColor = Color.FromArgb(128, 128, 255)
            EventListViewer1.MultiSelect = True
            ' PerformClick raises the item's Click, so full screen is left through its own
            ' handler, and only when it is on.
            If FullScreenToolStripMenuItem.Checked Then
                FullScreenToolStripMenuItem.PerformClick()
            End If
            Ribbon.HideTabBar = False
            Ribbon.UndoTransition()
            EventListViewer1.AllowEdition = True
        Else
            editmodebtn.Text = "Live Mode"
            editmodebtn.ForeColor = Color.White
            editmodebtn.BackColor = Color.FromArgb(255, 128, 128)
            Ribbon.HideTabBar = True
            EventListViewer1.MultiSelect = False
            Ribbon.TransitionTo(LivePanel)
            EventListViewer1.AllowEdition = False
        End If

    End Sub

    Private Sub editmodebtn_Click(sender As Object, e As EventArgs) Handles editmodebtn.Click
        ' The button's text and colours change only in InterfaceModeChanged, never here.
        InterfaceSystem.ToggleMode()
    End Sub

#End Region

#Region "File"

    ''' <summary>
    ''' Both submenus are rebuilt each time the menu opens, so changes made through the list editors
    ''' show up the next time it is opened. Setting the text box here also fires its TextChanged
    ''' handler, which writes the same name back.
    ''' </summary>
    Private Sub ProjectToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles ProjectToolStripMenuItem.DropDownOpened
        'Load Recent Projects
        LoadTemplatesTo(My.Settings.RecentProjects, OpenRecentToolStripMenuItem.DropDownItems, New EventHandler(AddressOf OpenRecentToolStripMenuItem_Click), 2)
        'Load Templates Projects
        LoadTemplatesTo(My.Settings.AppFolder + "Templates\Projects", NewFromWorkspaceToolStripMenuItem.DropDownItems, New EventHandler(AddressOf ProjectManagement.NewProjectFromTemplate), 2)
        'Project Name
        ToolStripTextBox1.Text = MainProject.OpenedProject.Name
        'Project Version
        CurrentVersion1ToolStripMenuItem.Text = "Current Version : " & MainProject.OpenedProject.Version
    End Sub

#Region "File>New|Open|Save..."
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        ' When CheckSaved returns True the command stops and no new project is made.
        If ProjectManagement.CheckSaved() Then
            Exit Sub
        End If

        ProjectManagement.NewProject()
    End Sub
    Private Sub ManageListToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ManageListToolStripMenuItem2.Click
        ' Edits the list of project templates in that folder.
        Dim ed As New listeditor(My.Settings.AppFolder + "Templates\Projects")
        ed.ShowDialog()
    End Sub
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        ProjectManagement.OpenProject()
    End Sub
    Private Sub OpenRecentToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Late-bound: the Tag that LoadTemplatesTo put on the clicked recent item is handed to
        ' OpenProject.
        ProjectManagement.OpenProject(sender.Tag)
    End Sub
    Private Sub ManageListToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ManageListToolStripMenuItem1.Click
        ' The dialog works on the list it was given; its InitialList is written back to the
        ' settings only after it closes.
        Dim ed As New listeditor(My.Settings.RecentProjects)
        ed.ShowDialog()
        My.Settings.RecentProjects = ed.InitialList
    End Sub
    Private Sub ImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem.Click
        ' Merges another project file into the opened one; cancelling the dialog changes nothing.
        Dim ofd As New OpenFileDialog With {.Title = "Import / Merge", .Filter = My.Settings.SoftwareName + " Projects|*.alb|All Files|*.*"}
        If ofd.ShowDialog <> DialogResult.OK Then Exit Sub
        ' The event lists and media of that project join the opened one.
        Dim other As Project = ProjectManagement.LoadObject(ofd.FileName)
        ' Lists and media are appended; the opened project's starter list stays as it was. The
        ' merge is not an Editor step, so it cannot be undone, and Edited marks the project as
        ' changed.
        MainProject.OpenedProject.EventLists.AddRange(other.EventLists)
        MainProject.OpenedProject.MediaList.AddRange(other.MediaList)
        MainProject.OpenedProject.Edited = True
    End Sub
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        ProjectManagement.SaveProject()
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ProjectManagement.SaveProjectAs()
    End Sub
    Private Sub SaveAsTemplateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateToolStripMenuItem1.Click
        ' An empty name, which is also what a cancelled InputBox returns, saves nothing. The file
        ' goes to Templates\Projects as "<name>.alb".
        Dim TemplateName = InputBox("Under which name do you want to save this item?", "Save as Template")
        If TemplateName <> "" Then
            'Remember project path
            Dim ProjectPath = MainProject.OpenedProject.FilePath
            ' FilePath is read before this call and written back after it, so the opened project
            ' keeps its own path after saving a template copy.
            ProjectManagement.SaveProjectToFile(My.Settings.AppFolder + "Templates\Projects/" + TemplateName + ".alb")
            'Replace project path
            MainProject.OpenedProject.FilePath = ProjectPath
        End If
    End Sub

#End Region

#Region "File>Project"

    ''' <summary>
    ''' The box grows with its text: measured width plus 10, never under 200, height 23. A text
    ''' measuring 250 px gives 260; one measuring 120 px stays at 200. The 1x1 bitmap exists only to
    ''' get a Graphics for measuring. Every keystroke renames the project and retitles the window.
    ''' </summary>
    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim g = Graphics.FromImage(New Bitmap(1, 1))
        ToolStripTextBox1.Size = New Size(Math.Max(g.MeasureString(ToolStripTextBox1.Text, ToolStripTextBox1.Font).Width + 10, 200), 23)
        MainProject.OpenedProject.Name = ToolStripTextBox1.Text
        Text = MainProject.OpenedProject.Name + " - " + My.Settings.SoftwareName
    End Sub

    Private Sub ExportProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportProjectToolStripMenuItem.Click
        ' Modal dialog; the menu waits until it closes.
        Dim ex As New exportproject()
        ex.ShowDialog()
    End Sub

    Private Sub ProjectSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectSettingsToolStripMenuItem.Click
        Dim pe As New projectsettings()
        pe.ShowDialog()
    End Sub

#End Region

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        ' Same rule as New: a True from CheckSaved cancels quitting.
        If ProjectManagement.CheckSaved() Then
            Exit Sub
        End If

        Application.Exit()
    End Sub

#End Region

#Region "Edit"

    ''' <summary>
    ''' Labels are rebuilt from the Editor's state on each opening. Repeat is enabled and labelled
    ''' from the same last modification as Undo.
    ''' </summary>
    Private Sub EditToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.DropDownOpened
        If Editor.CanUndo Then
            UndoToolStripMenuItem.Enabled = True
            UndoToolStripMenuItem.Text = "Undo " & Editor.LastModification.Description
            RepeatToolStripMenuItem.Enabled = True
            RepeatToolStripMenuItem.Text = "Repeat " & Editor.LastModification.Description

        Else
            UndoToolStripMenuItem.Enabled = False
            UndoToolStripMenuItem.Text = "Undo"
            RepeatToolStripMenuItem.Enabled = False
            RepeatToolStripMenuItem.Text = "Repeat"

        End If
        If Editor.CanRedo Then
            RedoToolStripMenuItem.Enabled = True
            RedoToolStripMenuItem.Text = "Redo " & Editor.NextModification.Description

        Else
            RedoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Text = "Redo"

        End If
        ' Shows the total count of modifications the Editor reports.
        UndoHistoryToolStripMenuItem.Text = "Undo History (" & Editor.ModificationCount & " modifications)"

    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        Editor.Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        Editor.Redo()
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        ' Clipboard keeps the selected objects themselves, then they are removed in undoable
        ' steps; Paste later inserts copies, so pasting twice gives separate objects.
        Clipboard = EventListViewer1.GetSelectedObjects()
        DeleteObjects(Clipboard)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Clipboard = EventListViewer1.GetSelectedObjects()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        ' Nothing to paste until a Cut or Copy has run.
        If Clipboard Is Nothing Then Exit Sub
        ' Each stored object is copied through CopyOf and inserted after the current selection.
        InsertAfterSelection(CType(Clipboard, List(Of Object)).Select(AddressOf CopyOf).ToList)
    End Sub

    Private Sub EditSelectedElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditSelectedElementToolStripMenuItem.Click
        ' Opens one editor per selected object, events and actions alike.
        For Each Obj In EventListViewer1.GetSelectedObjects()
            InterfaceSystem.OpenEditor(Obj, "")
        Next

    End Sub

    Private Sub DuplicateElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateElementToolStripMenuItem.Click
        ' Inserts clones, each independent of its original.
        InsertAfterSelection(EventListViewer1.GetSelectedObjects().Select(AddressOf CopyOf).ToList)
    End Sub

    Private Sub DuplicateElementAsReferenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateElementAsReferenceToolStripMenuItem.Click
        ' Inserts the same objects again, so one event or action then appears twice and edits to
        ' it show in both places.
        InsertAfterSelection(EventListViewer1.GetSelectedObjects())
    End Sub
    Private Sub DeleteElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteElementToolStripMenuItem.Click
        DeleteObjects(EventListViewer1.GetSelectedObjects())
    End Sub
    Private Sub FindReplaceToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles FindReplaceToolStripMenuItem.Click
        ' An empty answer to either prompt ends the command. Matching is case-sensitive and
        ' Replace changes every occurrence: "Intro Intro" with "Intro" → "Act" becomes "Act Act".
        Dim find = InputBox("Text to find in the names:", "Finder")
        If find = "" Then Exit Sub
        Dim replacement = InputBox("Replace " & find & " with:", "Finder", find)
        If replacement = "" Then Exit Sub
        ' One undoable edit per renamed event or action.
        Dim objects As New List(Of Object)
        ' Only the viewed list is searched: each event, then each of its actions.
        For Each ev In EventListViewer1.StartEventList.Events
            objects.Add(ev)
            objects.AddRange(ev.Actions)
        Next
        For Each o In objects
            ' Late-bound Name; each matching object becomes its own Editor edit of the Name
            ' property, undone one at a time.
            If o.Name.Contains(find) Then Editor.Edit(o, "Name", o.Name.Replace(find, replacement))
        Next
    End Sub

    ''' <summary>The selected events, and the events of the selected actions, each once.</summary>
    Private Function SelectedEvents() As List(Of Object)
        ' Actions are mapped to their Parent event, and Distinct drops repeats, so an event
        ' selected together with two of its actions is listed once. Order follows the selection.
        Return EventListViewer1.GetSelectedObjects().Select(Function(o) If(TypeOf o Is Engine.Evt, o, o.Parent)).Distinct.ToList
    End Function

    ''' <summary>A copy of an event (in the viewed list) or of an action.</summary>
    Private Function CopyOf(o As Object) As Object
        ' Actions are cloned with their Parent left as cloned; InsertAfterSelection sets it.
        ' Cloned events are given the viewed list as their List.
        If TypeOf o IsNot Engine.Evt Then Return Clone(CType(o, Engine.Actions.Action))
        Dim ev = Clone(CType(o, Engine.Evt))
        ev.List = EventListViewer1.StartEventList
        Return ev
    End Function

    ''' <summary>
    ''' Inserts after the selection, one undoable step for each kind: events into the viewed list,
    ''' after the last selected event or at its end; actions into the first selected event, after
    ''' its last selected action or at its end.
    ''' </summary>
    Private Sub InsertAfterSelection(objects As List(Of Object))
        ' Events go after the highest index among the selected events and the parents of selected
        ' actions. With events 2 and 5 selected, two inserted events land at 6 and 7. With nothing
        ' in the list selected, they go to the end.
        Dim selection = EventListViewer1.GetSelectedObjects()
        Dim list = EventListViewer1.StartEventList
        Dim events = objects.Where(Function(o) TypeOf o Is Engine.Evt).ToList
        If events.Count > 0 Then
            ' IndexOf gives -1 for anything not in the viewed list, and those are dropped before
            ' taking the maximum.
            Dim indexes = selection.Select(Function(o) list.Events.IndexOf(If(TypeOf o Is Engine.Evt, o, o.Parent))).Where(Function(i) i >= 0).ToList
            Dim at = If(indexes.Count = 0, list.Events.Count, indexes.Max + 1)
            Editor.ListMultipleAdd(list, list.Events, events, Enumerable.Range(at, events.Count).ToList)
        End If
        Dim actions = objects.Where(Function(o) TypeOf o IsNot Engine.Evt).ToList
        ' Actions go into the first selected event; with no event or action selected they are not
        ' inserted at all.
        Dim ev As Engine.Evt = SelectedEvents.FirstOrDefault
        If actions.Count = 0 OrElse ev Is Nothing Then Exit Sub
        For Each act In actions
            ' Parents are set before the Editor step so each inserted action belongs to its new
            ' event.
            act.Parent = ev
        Next
        ' TryCast makes events Nothing, so only selected actions of this event count. With its
        ' actions 0 and 3 selected, two new actions take indexes 4 and 5.
        Dim actionIndexes = selection.Select(Function(o) ev.Actions.IndexOf(TryCast(o, Engine.Actions.Action))).Where(Function(i) i >= 0).ToList
        Dim actionAt = If(actionIndexes.Count = 0, ev.Actions.Count, actionIndexes.Max + 1)
        Editor.ListMultipleAdd(ev, ev.Actions, actions, Enumerable.Range(actionAt, actions.Count).ToList)
    End Sub

    ''' <summary>Removes events from the viewed list and actions from their events, undoably, in list order.</summary>
    Private Sub DeleteObjects(objects As List(Of Object))
        ' Events are sorted by list position and removed in one Editor step.
        Dim list = EventListViewer1.StartEventList
        Dim events = objects.Where(Function(o) TypeOf o Is Engine.Evt).OrderBy(Function(o) list.Events.IndexOf(o)).ToList
        If events.Count > 0 Then Editor.ListMultipleRemove(list, list.Events, events)
        ' Actions whose event is also being removed are skipped, since they leave with it. The
        ' others are grouped by parent event, and each group is removed in position order as one
        ' step per event.
        For Each group In objects.Where(Function(o) TypeOf o IsNot Engine.Evt AndAlso Not events.Contains(o.Parent)).GroupBy(Function(o) o.Parent)
            Dim ev As Engine.Evt = group.Key
            Editor.ListMultipleRemove(ev, ev.Actions, group.OrderBy(Function(o) ev.Actions.IndexOf(o)).ToList)
        Next
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        EventListViewer1.SelectAll()
    End Sub

    Private Sub ReachToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReachToolStripMenuItem.Click
        Dim ReachDialog As New reach
        ReachDialog.ShowDialog()
    End Sub

#End Region

#Region "Event Lists"

    ''' <summary>
    ''' The check shows whether the viewer holds the starter list; Delete is disabled while only one
    ''' list exists.
    ''' </summary>
    Private Sub EventsListsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles EventsListsToolStripMenuItem.DropDownOpened
        DefineAsTheStarterListToolStripMenuItem.Checked = MainProject.OpenedProject.StartEventList Is EventListViewer1.StartEventList
        ContinuousModeToolStripMenuItem.Checked = EventListViewer1.StartEventList.IsContinuous

        DeleteToolStripMenuItem.Enabled = MainProject.OpenedProject.EventLists.Count > 1
    End Sub

    Private Sub NewToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem1.Click
        ' An empty name cancels. Adding a list is not an Editor step, so Undo does not remove it.
        Dim NewName = InputBox("Name of the new Event List ?")
        If NewName <> "" Then
            Dim l As New EvtList
            l.Name = NewName
            MainProject.OpenedProject.EventLists.Add(l)
            SelectEventList(l)
        End If
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        Dim NewName = InputBox("How do you want to rename this Event List ?")
        If NewName <> "" Then
            EventListViewer1.StartEventList.Name = NewName
            ' Selecting the renamed list again refreshes the viewer with the new name.
            SelectEventList(EventListViewer1.StartEventList)
        End If
    End Sub
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        ' With YesNo only Yes or No can come back, so any answer but No deletes.
        If MsgBox("Are you sure you want to delete " & EventListViewer1.StartEventList.Name & " ? This cannot be undone!", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' If the project is left with no list, a new "Main" list is added. If the starter list was
        ' the one deleted, the first list becomes the starter. The viewer then shows the first
        ' list.
        MainProject.OpenedProject.EventLists.Remove(EventListViewer1.StartEventList)
        If MainProject.OpenedProject.EventLists.Count = 0 Then
            MainProject.OpenedProject.EventLists.Add(New EvtList("Main"))
        End If
        If Not MainProject.OpenedProject.EventLists.Contains(MainProject.OpenedProject.StartEventList) Then MainProject.OpenedProject.StartEventList = MainProject.OpenedProject.EventLists(0)
        SelectEventList(0)
    End Sub
    Private Sub DuplicateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DuplicateToolStripMenuItem1.Click
        ' The clone of the viewed list is renamed with " - Copy": "Main" becomes "Main - Copy". It
        ' is added at the end and shown.
        Dim copy = Clone(EventListViewer1.StartEventList)
        copy.Name = copy.Name + " - Copy"
        MainProject.OpenedProject.EventLists.Add(copy)
        SelectEventList(copy)
    End Sub
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        ' Only the viewed list is saved, with its name as the default file name.
        Dim sfd As New SaveFileDialog With {.Title = "Export Event List", .Filter = My.Settings.SoftwareName + " Event Lists|*.alb", .FileName = EventListViewer1.StartEventList.Name}
        If sfd.ShowDialog = DialogResult.OK Then ProjectManagement.SaveObject(EventListViewer1.StartEventList, sfd.FileName)
    End Sub
    Private Sub ImportToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem1.Click
        Dim ofd As New OpenFileDialog With {.Title = "Import Event List", .Filter = My.Settings.SoftwareName + " Event Lists|*.alb|All Files|*.*"}
        If ofd.ShowDialog = DialogResult.OK Then ImportEventList(ofd.FileName)
    End Sub
    ''' <summary>Adds the event list of a file to the project and shows it.</summary>
    Private Sub ImportEventList(file As String)
        ' The loaded object is converted to EvtList, so a file holding any other kind of object
        ' fails here, before anything is added.
        Dim list As EvtList = ProjectManagement.LoadObject(file)
        MainProject.OpenedProject.EventLists.Add(list)
        SelectEventList(list)
    End Sub
    Private Sub SaveAsTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateToolStripMenuItem.Click
        Dim TemplateName = InputBox("Under which name do you want to save this item?", "Save as Template")
        ' Saved as "<name>.alb" in Templates\EventLists; an empty name saves nothing.
        If TemplateName <> "" Then ProjectManagement.SaveObject(EventListViewer1.StartEventList, My.Settings.AppFolder + "Templates\EventLists\" + TemplateName + ".alb")
    End Sub
    Private Sub OpenTemplateToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles OpenTemplateToolStripMenuItem.DropDownOpened
        ' Rebuilt on each opening; a clicked template's Tag is the file passed to ImportEventList,
        ' so the template is added as a new list.
        LoadTemplatesTo(My.Settings.AppFolder + "Templates\EventLists", OpenTemplateToolStripMenuItem.DropDownItems, Sub(item, args) ImportEventList(item.Tag), 0)
    End Sub
    Private Sub EditEventsListsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventsListsOrderToolStripMenuItem.Click
        ' The order editor's InitialList replaces the project's list collection once the dialog
        ' closes.
        Dim ed = New ordereditor(MainProject.OpenedProject.EventLists)
        ed.ShowDialog()
        MainProject.OpenedProject.EventLists = ed.InitialList
    End Sub
    Private Sub DefineAsTheStarterListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefineAsTheStarterListToolStripMenuItem.Click
        ' The project will start from the viewed list; the check mark is set directly, without
        ' reopening the menu.
        MainProject.OpenedProject.StartEventList = EventListViewer1.StartEventList
        DefineAsTheStarterListToolStripMenuItem.Checked = True
    End Sub
    Private Sub ContinuousModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContinuousModeToolStripMenuItem.Click
        ' Flips the viewed list's continuous flag, and the check mark follows the new value.
        EventListViewer1.StartEventList.IsContinuous = Not EventListViewer1.StartEventList.IsContinuous
        ContinuousModeToolStripMenuItem.Checked = EventListViewer1.StartEventList.IsContinuous
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' All three submenus are refilled from the current lists each time the menu opens.
    ''' SendSelectionTo reads each item's Tag as the target EvtList.
    ''' </summary>
    Private Sub EventToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles EventToolStripMenuItem.DropDownOpened
        LoadListTo(MainProject.OpenedProject.EventLists, CopyToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf CopyToAnotherEventsListToolStripMenuItem_Click), 0)
        LoadListTo(MainProject.OpenedProject.EventLists, CopyAsReferenceToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf CopyAsReferenceToAnotherEventsListToolStripMenuItem_Click), 0)
        LoadListTo(MainProject.OpenedProject.EventLists, MoveToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf MoveToAnotherEventsListToolStripMenuItem_Click), 0)
    End Sub
    Private Sub NewEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventToolStripMenuItem.Click
        ' A new event goes at the end of the viewed list.
        AddNewEvent(EventListViewer1.StartEventList.Events.Count)
    End Sub

    Private Sub NewEventBeforeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventBeforeToolStripMenuItem.Click
        ' Inserts before the first selected event: with events 3 and 7 selected the new event
        ' takes index 3, and with "After" it takes 8.
        AddNewEvent(SelectedEvents.Min(Function(ev) EventListViewer1.StartEventList.Events.IndexOf(ev)))
    End Sub

    Private Sub NewEventAfterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventAfterToolStripMenuItem.Click
        AddNewEvent(SelectedEvents.Max(Function(ev) EventListViewer1.StartEventList.Events.IndexOf(ev)) + 1)
    End Sub
    Private Sub AddNewEvent(index As Integer)
        Dim list = EventListViewer1.StartEventList
        ' One undoable insertion of a default-named event. Math.Max turns a -1 from IndexOf into
        ' 0, so the event then goes first.
        Editor.ListAdd(list, list.Events, New Engine.Evt(Engine.Evt.DefaultName, list), Math.Max(index, 0))
    End Sub

    Private Sub EditEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventToolStripMenuItem.Click
        ' One editor per distinct event, including the parents of selected actions.
        For Each ev In SelectedEvents()
            InterfaceSystem.OpenEditor(ev, "")
        Next
    End Sub

    Private Sub DuplicateEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateEventToolStripMenuItem.Click
        ' Duplicates whole events, even when only one of their actions is selected.
        InsertAfterSelection(SelectedEvents.Select(AddressOf CopyOf).ToList)
    End Sub

    Private Sub DuplicateEventAsReferenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateEventAsReferenceToolStripMenuItem.Click
        InsertAfterSelection(SelectedEvents)
    End Sub

    Private Sub DeleteEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteEventToolStripMenuItem.Click
        ' Deleting an event through a selected action removes the whole parent event.
        DeleteObjects(SelectedEvents)
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        MoveSelectedEvents(-1)
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        MoveSelectedEvents(1)
    End Sub
    ''' <summary>Moves the selected events one place in one undoable step; nothing moves past either end.</summary>
    Private Sub MoveSelectedEvents(direction As Integer)
        ' Every target is its index plus direction. If any target leaves the list, nothing moves:
        ' in a list of 5, moving events 0 and 2 up gives -1 and 1, so the move is cancelled, while
        ' moving 1 and 2 down gives 2 and 3.
        Dim list = EventListViewer1.StartEventList
        Dim events = SelectedEvents()
        Dim targets = events.Select(Function(ev) list.Events.IndexOf(ev) + direction).ToList
        If events.Count = 0 OrElse targets.Min < 0 OrElse targets.Max >= list.Events.Count Then Exit Sub
        Editor.ListMultipleIndexChange(list, list.Events, events, targets)
    End Sub

    Private Sub CopyToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SendSelectionTo(sender, True)
    End Sub
    Private Sub CopyAsReferenceToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SendSelectionTo(sender, False)
    End Sub

    Private Sub MoveToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' A move is a copy into the target list followed by an undoable delete of what
        ' SendSelectionTo returns.
        DeleteObjects(SendSelectionTo(sender, True))
    End Sub
    ''' <summary>
    ''' Adds the selected events (copies, or the same events as starters) to the end of the list in
    ''' the item's Tag, in one undoable step. From the Action menu, copies of the selected actions go
    ''' there in a new event. Returns what was sent.
    ''' </summary>
    Private Function SendSelectionTo(item As ToolStripItem, copies As Boolean) As List(Of Object)
        ' OwnerItem tells the Action menu's submenus from the Events menu's, since both use the
        ' same click handlers.
        Dim target As EvtList = item.Tag
        Dim sent = EventListViewer1.GetSelectedObjects()
        Dim added As New List(Of Object)
        If item.OwnerItem Is CopyToAnotherEventsListToolStripMenuItem1 OrElse item.OwnerItem Is MoveToAnotherEventsListToolStripMenuItem1 Then
            ' From the Action menu, a new default-named event in the target collects clones of the
            ' selected actions, each re-parented to it.
            Dim holder As New Engine.Evt(Engine.Evt.DefaultName, target)
            For Each act In sent
                holder.Actions.Add(Clone(CType(act, Engine.Actions.Action)))
                holder.Actions.Last.Parent = holder
            Next
            added.Add(holder)
        Else
            ' From the Events menu the selection becomes whole events. Copies are cloned and given
            ' the target as their List; references add the same event objects to the target.
            sent = SelectedEvents()
            added = sent.Select(Function(o) If(copies, Clone(CType(o, Engine.Evt)), o)).ToList
            If copies Then added.ForEach(Sub(ev) ev.List = target)
        End If
        ' The additions go to the target as one Editor step. The returned selection is what a move
        ' deletes from the viewed list.
        If added.Count > 0 Then Editor.ListMultipleAdd(target, target.Events, added)
        Return sent
    End Function

    Private Sub FindReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub DefineAsNextLineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefineAsNextLineToolStripMenuItem.Click
        ' Sets the live ribbon's next event to the first selected event, or to Nothing when none
        ' is selected.
        LiveRibbon1.NextEvent = SelectedEvents.FirstOrDefault
    End Sub
    Private Sub EditEventsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventsOrderToolStripMenuItem.Click
        ' The order editor's result replaces the event collection directly, not through the
        ' Editor, so the viewer is redrawn by hand.
        Dim ed As New ordereditor(EventListViewer1.StartEventList.Events)
        ed.ShowDialog()
        EventListViewer1.StartEventList.Events = ed.InitialList
        EventListViewer1.DrawList()
    End Sub

#End Region

#Region "Action"
    ''' <summary>
    ''' Only copy and move submenus are filled here. SendSelectionTo sees their owners and sends
    ''' actions rather than events.
    ''' </summary>
    Private Sub ActionToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles ActionToolStripMenuItem.DropDownOpened
        LoadListTo(MainProject.OpenedProject.EventLists, CopyToAnotherEventsListToolStripMenuItem1.DropDownItems, New EventHandler(AddressOf CopyToAnotherEventsListToolStripMenuItem_Click), 0)
        LoadListTo(MainProject.OpenedProject.EventLists, MoveToAnotherEventsListToolStripMenuItem1.DropDownItems, New EventHandler(AddressOf MoveToAnotherEventsListToolStripMenuItem_Click), 0)
    End Sub

#End Region

#Region "Tools"
    Private Sub AudioSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AudioSetupToolStripMenuItem.Click
        AudioSetupWindow.ShowDialog()
    End Sub
    Private Sub RemainingScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemainingScreenToolStripMenuItem.Click
        ' Each tool is opened by its form type through InterfaceSystem.
        InterfaceSystem.OpenTool(GetType(remainingscreen))
    End Sub
    Private Sub RemainingCuesScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemainingCuesScreenToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(remainingcuesscreen))
    End Sub
    Private Sub MediaManagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MediaManagerToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(mediamanager))
    End Sub
    Private Sub ProjectRecorderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectRecorderToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(projectrecorder))
    End Sub
    Private Sub ComputerMonitorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComputerMonitorToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(computermonitor))
    End Sub
    Private Sub TimeEngineBenchmarkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeEngineBenchmarkToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(timeenginebenchmark))
    End Sub
    Private Sub DualModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DualModeToolStripMenuItem.Click
        InterfaceSystem.OpenTool(GetType(dualmode))
    End Sub
    Private Sub ResetTheLiveStatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetTheLiveStatusToolStripMenuItem.Click
        ' Loopers are cleared first, then each playing event is stopped. ToList takes a snapshot,
        ' so the loop keeps going even if stopping changes the playing collection.
        Engine.Engine.EventLoopers.Clear()
        For Each instance In Engine.Engine.PlayingEvents.ToList
            EventListViewer1.StopEvent(instance.Evt)
        Next
        Engine.Engine.PreloadedEvents.Clear()
        ' Every event and action in every list, not just the viewed one, goes back to IDLE before
        ' the redraw.
        For Each list In MainProject.OpenedProject.EventLists
            For Each ev In list.Events
                ev.Status = Engine.Evt.EventStatus.IDLE
                ev.Actions.ForEach(Sub(act) act.Status = Engine.Evt.EventStatus.IDLE)
            Next
        Next
        EventListViewer1.DrawList()
    End Sub

#End Region

#Region "Show"

    Private Sub ShowEventActionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowEventActionsToolStripMenuItem.Click
        ' The setting follows the item's check state, and the redraw applies it.
        My.Settings.ShowEventActions = ShowEventActionsToolStripMenuItem.Checked
        EventListViewer1.DrawList()
    End Sub

    Private Sub FixRibbonHeightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixRibbonHeightToolStripMenuItem.Click
        ' The splitter lock follows the check state and is stored for later sessions.
        SplitContainer1.IsSplitterFixed = FixRibbonHeightToolStripMenuItem.Checked
        My.Settings.FixRibbonHeight = FixRibbonHeightToolStripMenuItem.Checked
    End Sub

#End Region

#Region "Help"
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        about.ShowDialog()
    End Sub
    Private Sub HelpToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.DropDownOpening
        ' Opening clears old results and the search box before the menu shows; DropDownOpened then
        ' puts the focus in the box.
        ClearSearchResults(True)

    End Sub

    Private Sub HelpToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.DropDownOpened
        ToolStripTextBox2.Focus()
    End Sub
    ''' <summary>
    ''' Removes items from the end until only the first SizeOfHelpMenu remain. Clearing the box also
    ''' resets OldSearchBoxSearch, so the next search starts fresh.
    ''' </summary>
    Sub ClearSearchResults(Optional ClearSearchBox As Boolean = False)
        Do While HelpToolStripMenuItem.DropDownItems.Count > SizeOfHelpMenu
            HelpToolStripMenuItem.DropDownItems.RemoveAt(HelpToolStripMenuItem.DropDownItems.Count - 1)
        Loop
        If ClearSearchBox Then
            ToolStripTextBox2.Text = ""
            OldSearchBoxSearch = ""
        End If
    End Sub

    ''' <summary>
    ''' Text of the last search handled, used to spot a one-character addition or removal.
    ''' </summary>
    Dim OldSearchBoxSearch As String = ""
    ''' <summary>
    ''' Resizes the box as the project name box does, then updates results. Fewer than two
    ''' characters only clears them. Three cases follow: one character added to the end filters the
    ''' shown results, one character removed from the end adds the new matches, and any other change
    ''' runs a full search.
    ''' </summary>
    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        Dim g = Graphics.FromImage(New Bitmap(1, 1))
        ToolStripTextBox2.Size = New Size(Math.Max(g.MeasureString(ToolStripTextBox2.Text, ToolStripTextBox2.Font).Width + 10, 200), 23)
        HelpToolStripMenuItem.DropDown.SuspendLayout()
        If ToolStripTextBox2.Text.Length < 2 Then
            ClearSearchResults()
            HelpToolStripMenuItem.DropDown.ResumeLayout(True)
            Exit Sub
        End If
        ' Example: "au" becomes "aud". The old results are a superset of the new ones, so the
        ' shown list is filtered rather than searched again.
        If OldSearchBoxSearch <> "" And ToolStripTextBox2.Text <> "" And ToolStripTextBox2.Text.Length = OldSearchBoxSearch.Length + 1 And ToolStripTextBox2.Text.IndexOf(OldSearchBoxSearch) = 0 Then
            ' Walks backwards so RemoveAt does not shift items still to be visited. Only results
            ' (Tag set) are tested, case-insensitively, against the whole new text.
            For i = HelpToolStripMenuItem.DropDownItems.Count - 1 To SizeOfHelpMenu Step -1
                If HelpToolStripMenuItem.DropDownItems(i).Tag IsNot Nothing Then
                    If HelpToolStripMenuItem.DropDownItems(i).Text.ToLower.IndexOf(ToolStripTextBox2.Text.ToLower) = -1 Then
                        HelpToolStripMenuItem.DropDownItems.RemoveAt(i)
                    End If
                End If
            Next
            For i = HelpToolStripMenuItem.DropDownItems.Count - 1 To SizeOfHelpMenu Step -1
                ' Removes location headers (Tag Nothing) left with no result under them: a header
                ' that is last, or one followed by another header. Count is read again each turn,
                ' so removals are taken into account. In H1, a, H2 the header H2 goes.
                If i = HelpToolStripMenuItem.DropDownItems.Count - 1 And HelpToolStripMenuItem.DropDownItems(i).Tag Is Nothing Or i < HelpToolStripMenuItem.DropDownItems.Count - 1 AndAlso HelpToolStripMenuItem.DropDownItems(i).Tag Is Nothing AndAlso HelpToolStripMenuItem.DropDownItems(i + 1).Tag Is Nothing Then
                    HelpToolStripMenuItem.DropDownItems.RemoveAt(i)
                End If
            Next
        ElseIf OldSearchBoxSearch <> "" And ToolStripTextBox2.Text <> "" And ToolStripTextBox2.Text.Length = OldSearchBoxSearch.Length - 1 And OldSearchBoxSearch.IndexOf(ToolStripTextBox2.Text) = 0 Then
            ' Removing a character can only widen the matches, so the search runs again and hits
            ' already shown are dropped.
            Dim LS = SearchText(ToolStripTextBox2.Text, MenuStrip1, HelpToolStripMenuItem)
            For i = LS.Count - 1 To 0 Step -1
                For ii = SizeOfHelpMenu To HelpToolStripMenuItem.DropDownItems.Count - 1
                    If LS(i).Item Is HelpToolStripMenuItem.DropDownItems(ii).Tag Then
                        LS.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next
            ' Old takes the text of the last header shown, so new hits in that same location do
            ' not repeat it.
            Dim Old As String = ""
            If HelpToolStripMenuItem.DropDownItems.Count > SizeOfHelpMenu Then
                For a = HelpToolStripMenuItem.DropDownItems.Count - 1 To SizeOfHelpMenu Step -1
                    If HelpToolStripMenuItem.DropDownItems(a).Tag Is Nothing Then
                        Old = HelpToolStripMenuItem.DropDownItems(a).Text
                        Exit For
                    End If
                Next
            End If
            Dim OutputList As New List(Of ToolStripMenuItem)
            For Each L In LS
                ' A disabled header with the location is added only when it differs from the
                ' previous one, so consecutive hits in one location share a header.
                Dim LocationTsmi As New ToolStripMenuItem With {.Enabled = False, .Text = L.GetLocationString}
                If Old <> LocationTsmi.Text Then
                    OutputList.Add(LocationTsmi)
                End If
                Old = LocationTsmi.Text

                ' The Tag points to the real menu item, which is how the filtering above tells
                ' results from headers. The text is indented under its header, and the item is
                ' enabled only if the original is.
                Dim FoundItem As New ToolStripMenuItem With {
                    .Tag = L.Item,
                    .Text = "          " & L.Item.Text,
                    .Enabled = L.Item.Enabled
                }

                LoadCopyOfDropDown(L.Item, FoundItem)
                OutputList.Add(FoundItem)

                AddHandler FoundItem.Click, AddressOf SearchInMenusToolStripMenuItem_MouseClick
                AddHandler FoundItem.MouseEnter, AddressOf SearchInMenusToolStripMenuItem_MouseEnter
            Next
            HelpToolStripMenuItem.DropDownItems.AddRange(OutputList.ToArray)
        Else

            ' Any other change, such as a pasted or edited word, clears the results and runs a
            ' full search.
            ClearSearchResults()
            If ToolStripTextBox2.Text = "" Then
                HelpToolStripMenuItem.DropDown.ResumeLayout(True)
                Exit Sub
            End If
            Dim LS = SearchText(ToolStripTextBox2.Text, MenuStrip1, HelpToolStripMenuItem)
            Dim Old As String = ""
            Dim OutputList As New List(Of ToolStripMenuItem)
            For Each L In LS
                Dim LocationTsmi As New ToolStripMenuItem With {.Enabled = False, .Text = L.GetLocationString}
                If Old <> LocationTsmi.Text Then
                    OutputList.Add(LocationTsmi)
                End If
                Old = LocationTsmi.Text

                Dim FoundItem As New ToolStripMenuItem With {
                    .Tag = L.Item,
                    .Text = "          " & L.Item.Text,
                    .Enabled = L.Item.Enabled
                }

                LoadCopyOfDropDown(L.Item, FoundItem)
                OutputList.Add(FoundItem)

                AddHandler FoundItem.Click, AddressOf SearchInMenusToolStripMenuItem_MouseClick
                AddHandler FoundItem.MouseEnter, AddressOf SearchInMenusToolStripMenuItem_MouseEnter
            Next
            HelpToolStripMenuItem.DropDownItems.AddRange(OutputList.ToArray)
        End If
        ' Not updated on the early exit for short text. "ab" → "a" leaves "ab" stored, so typing
        ' "ab" again has equal length and runs a full search.
        OldSearchBoxSearch = ToolStripTextBox2.Text
        HelpToolStripMenuItem.DropDown.ResumeLayout(True)
    End Sub

#End Region

End Class
