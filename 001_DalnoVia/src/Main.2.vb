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

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SuspendLayout()
        'Set Mainform
        InterfaceSystem.MainForm = Me

        AddHandler ProjectManagement.ProjectChanged, AddressOf ProjectChanged
        AddHandler InterfaceSystem.InterfaceModeChanged, AddressOf InterfaceModeChanged

        SelectEventList(MainProject.OpenedProject.StartEventList)
        EventListViewer1.StartEventList = MainProject.OpenedProject.StartEventList

        Ribbon = New Docker With {.TabBarPosition = DockStyle.Bottom, .AutoSizeTabTitles = True, .AutoHideTabBar = False}
        Ribbon.AddPanel(Docker.ConvertToPanel(Actioncreator1), "Toolbox")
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
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.Save()
    End Sub

    Private Sub ProjectChanged()
        SelectEventList(0)
        Text = MainProject.OpenedProject.Name + " - " + My.Settings.SoftwareName
    End Sub
    Private Sub InterfaceModeChanged(newmode As InterfaceSystem.InterfaceMode)
        If newmode = InterfaceSystem.InterfaceMode.Edit Then
            editmodebtn.Text = "Edit Mode"
            editmodebtn.ForeColor = Color.White
            editmodebtn.BackColor = Color.FromArgb(128, 128, 255)
            EventListViewer1.MultiSelect = True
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
        InterfaceSystem.ToggleMode()
    End Sub

#End Region

#Region "File"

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
        If ProjectManagement.CheckSaved() Then
            Exit Sub
        End If

        ProjectManagement.NewProject()
    End Sub
    Private Sub ManageListToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ManageListToolStripMenuItem2.Click
        Dim ed As New listeditor(My.Settings.AppFolder + "Templates\Projects")
        ed.ShowDialog()
    End Sub
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        ProjectManagement.OpenProject()
    End Sub
    Private Sub OpenRecentToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ProjectManagement.OpenProject(sender.Tag)
    End Sub
    Private Sub ManageListToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ManageListToolStripMenuItem1.Click
        Dim ed As New listeditor(My.Settings.RecentProjects)
        ed.ShowDialog()
        My.Settings.RecentProjects = ed.InitialList
    End Sub
    Private Sub ImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem.Click

    End Sub
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        ProjectManagement.SaveProject()
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ProjectManagement.SaveProjectAs()
    End Sub
    Private Sub SaveAsTemplateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateToolStripMenuItem1.Click
        Dim a = InputBox("Under which name do you want to save this item?", "Save as Template")
        If a <> "" Then
            'Remember project path
            Dim p = MainProject.OpenedProject.FilePath
            ProjectManagement.SaveProjectToFile(My.Settings.AppFolder + "Templates\Projects/" + a + ".alb")
            'Replace project path
            MainProject.OpenedProject.FilePath = p
        End If
    End Sub

#End Region

#Region "File>Project"

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Dim g = Graphics.FromImage(New Bitmap(1, 1))
        ToolStripTextBox1.Size = New Size(Math.Max(g.MeasureString(ToolStripTextBox1.Text, ToolStripTextBox1.Font).Width + 10, 200), 23)
        MainProject.OpenedProject.Name = ToolStripTextBox1.Text
        Text = MainProject.OpenedProject.Name + " - " + My.Settings.SoftwareName
    End Sub

    Private Sub ExportProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportProjectToolStripMenuItem.Click
        Dim ex As New exportproject()
        ex.ShowDialog()
    End Sub

    Private Sub ProjectSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectSettingsToolStripMenuItem.Click
        Dim pe As New projectsettings()
        pe.ShowDialog()
    End Sub

#End Region

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        If ProjectManagement.CheckSaved() Then
            Exit Sub
        End If

        Application.Exit()
    End Sub

#End Region

#Region "Edit"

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
        UndoHistoryToolStripMenuItem.Text = "Undo History (" & Editor.ModificationCount & " modifications)"

    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        Editor.Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        Editor.Redo()
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click

    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click

    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click

    End Sub

    Private Sub EditSelectedElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditSelectedElementToolStripMenuItem.Click
        For Each Obj In EventListViewer1.GetSelectedObjects()
            InterfaceSystem.OpenEditor(Obj, "")
        Next

    End Sub

    Private Sub DuplicateElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateElementToolStripMenuItem.Click

    End Sub

    Private Sub DuplicateElementAsReferenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateElementAsReferenceToolStripMenuItem.Click

    End Sub
    Private Sub DeleteElementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteElementToolStripMenuItem.Click

    End Sub
    Private Sub FindReplaceToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles FindReplaceToolStripMenuItem.Click

    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        EventListViewer1.SelectAll()
    End Sub

    Private Sub ReachToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReachToolStripMenuItem.Click
        Dim RR As New reach
        RR.ShowDialog()
    End Sub

#End Region

#Region "Event Lists"

    Private Sub EventsListsToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles EventsListsToolStripMenuItem.DropDownOpened
        DefineAsTheStarterListToolStripMenuItem.Checked = MainProject.OpenedProject.StartEventList Is EventListViewer1.StartEventList
        ContinuousModeToolStripMenuItem.Checked = EventListViewer1.StartEventList.IsContinuous

        DeleteToolStripMenuItem.Enabled = MainProject.OpenedProject.EventLists.Count > 1
    End Sub

    Private Sub NewToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem1.Click
        Dim ls = InputBox("Name of the new Event List ?")
        If ls <> "" Then
            Dim l As New EvtList
            l.Name = ls
            MainProject.OpenedProject.EventLists.Add(l)
            SelectEventList(l)
        End If
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        Dim ls = InputBox("How do you want to rename this Event List ?")
        If ls <> "" Then
            EventListViewer1.StartEventList.Name = ls
            SelectEventList(EventListViewer1.StartEventList)
        End If
    End Sub
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If MsgBox("Are you sure you want to delete " & EventListViewer1.StartEventList.Name & " ? This cannot be undone!", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        MainProject.OpenedProject.EventLists.Remove(EventListViewer1.StartEventList)
        If MainProject.OpenedProject.EventLists.Count = 0 Then
            MainProject.OpenedProject.EventLists.Add(New EvtList("Main"))
        End If
        SelectEventList(0)
    End Sub
    Private Sub DuplicateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DuplicateToolStripMenuItem1.Click
        Dim ls = Clone(EventListViewer1.StartEventList)
        ls.Name = ls.Name + " - Copy"
        MainProject.OpenedProject.EventLists.Add(ls)
        SelectEventList(ls)
    End Sub
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
    End Sub
    Private Sub ImportToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem1.Click
    End Sub
    Private Sub SaveAsTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateToolStripMenuItem.Click
    End Sub
    Private Sub OpenTemplateToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles OpenTemplateToolStripMenuItem.DropDownOpened
    End Sub
    Private Sub EditEventsListsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventsListsOrderToolStripMenuItem.Click
        Dim oe = New ordereditor(MainProject.OpenedProject.EventLists)
        oe.ShowDialog()
        MainProject.OpenedProject.EventLists = oe.InitialList
    End Sub
    Private Sub DefineAsTheStarterListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefineAsTheStarterListToolStripMenuItem.Click
        MainProject.OpenedProject.StartEventList = EventListViewer1.StartEventList
        DefineAsTheStarterListToolStripMenuItem.Checked = True
    End Sub
    Private Sub ContinuousModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContinuousModeToolStripMenuItem.Click
        EventListViewer1.StartEventList.IsContinuous = Not EventListViewer1.StartEventList.IsContinuous
        ContinuousModeToolStripMenuItem.Checked = EventListViewer1.StartEventList.IsContinuous
    End Sub

#End Region

#Region "Events"

    Private Sub EventToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles EventToolStripMenuItem.DropDownOpened
        LoadListTo(MainProject.OpenedProject.EventLists, CopyToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf CopyToAnotherEventsListToolStripMenuItem_Click), 0)
        LoadListTo(MainProject.OpenedProject.EventLists, CopyAsReferenceToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf CopyAsReferenceToAnotherEventsListToolStripMenuItem_Click), 0)
        LoadListTo(MainProject.OpenedProject.EventLists, MoveToAnotherEventsListToolStripMenuItem.DropDownItems, New EventHandler(AddressOf MoveToAnotherEventsListToolStripMenuItem_Click), 0)
    End Sub
    Private Sub NewEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventToolStripMenuItem.Click
    End Sub

    Private Sub NewEventBeforeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventBeforeToolStripMenuItem.Click
    End Sub

    Private Sub NewEventAfterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewEventAfterToolStripMenuItem.Click
    End Sub

    Private Sub EditEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventToolStripMenuItem.Click
    End Sub

    Private Sub DuplicateEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateEventToolStripMenuItem.Click
    End Sub

    Private Sub DuplicateEventAsReferenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateEventAsReferenceToolStripMenuItem.Click
    End Sub

    Private Sub DeleteEventToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteEventToolStripMenuItem.Click
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
    End Sub

    Private Sub CopyToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub CopyAsReferenceToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub MoveToAnotherEventsListToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub FindReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub DefineAsNextLineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefineAsNextLineToolStripMenuItem.Click

    End Sub
    Private Sub EditEventsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditEventsOrderToolStripMenuItem.Click
        Dim ed As New ordereditor(EventListViewer1.StartEventList.Events)
        ed.ShowDialog()
        EventListViewer1.StartEventList.Events = ed.InitialList
    End Sub

#End Region

#Region "Action"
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

    End Sub

#End Region

#Region "Show"

    Private Sub ShowEventActionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowEventActionsToolStripMenuItem.Click
    End Sub

    Private Sub FixRibbonHeightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixRibbonHeightToolStripMenuItem.Click
        SplitContainer1.IsSplitterFixed = FixRibbonHeightToolStripMenuItem.Checked
    End Sub

#End Region

#Region "Help"
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        about.ShowDialog()
    End Sub
    Private Sub HelpToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.DropDownOpening
        ClearSearchResults(True)

    End Sub

    Private Sub HelpToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.DropDownOpened
        ToolStripTextBox2.Focus()
    End Sub
    Sub ClearSearchResults(Optional ClearSearchBox As Boolean = False)
        Do While HelpToolStripMenuItem.DropDownItems.Count > SizeOfHelpMenu
            HelpToolStripMenuItem.DropDownItems.RemoveAt(HelpToolStripMenuItem.DropDownItems.Count - 1)
        Loop
        If ClearSearchBox Then
            ToolStripTextBox2.Text = ""
            OldSearchBoxSearch = ""
        End If
    End Sub

    Dim OldSearchBoxSearch As String = ""
    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        Dim g = Graphics.FromImage(New Bitmap(1, 1))
        ToolStripTextBox2.Size = New Size(Math.Max(g.MeasureString(ToolStripTextBox2.Text, ToolStripTextBox2.Font).Width + 10, 200), 23)
        HelpToolStripMenuItem.DropDown.SuspendLayout()
        If ToolStripTextBox2.Text.Length < 2 Then
            ClearSearchResults()
            HelpToolStripMenuItem.DropDown.ResumeLayout(True)
            Exit Sub
        End If
        If OldSearchBoxSearch <> "" And ToolStripTextBox2.Text <> "" And ToolStripTextBox2.Text.Length = OldSearchBoxSearch.Length + 1 And ToolStripTextBox2.Text.IndexOf(OldSearchBoxSearch) = 0 Then
            For i = HelpToolStripMenuItem.DropDownItems.Count - 1 To SizeOfHelpMenu Step -1
                If HelpToolStripMenuItem.DropDownItems(i).Tag IsNot Nothing Then
                    If HelpToolStripMenuItem.DropDownItems(i).Text.ToLower.IndexOf(ToolStripTextBox2.Text.ToLower) = -1 Then
                        HelpToolStripMenuItem.DropDownItems.RemoveAt(i)
                    End If
                End If
            Next
            For i = HelpToolStripMenuItem.DropDownItems.Count - 1 To SizeOfHelpMenu Step -1
                If i = HelpToolStripMenuItem.DropDownItems.Count - 1 And HelpToolStripMenuItem.DropDownItems(i).Tag Is Nothing Or i < HelpToolStripMenuItem.DropDownItems.Count - 1 AndAlso HelpToolStripMenuItem.DropDownItems(i).Tag Is Nothing AndAlso HelpToolStripMenuItem.DropDownItems(i + 1).Tag Is Nothing Then
                    HelpToolStripMenuItem.DropDownItems.RemoveAt(i)
                End If
            Next
        ElseIf OldSearchBoxSearch <> "" And ToolStripTextBox2.Text <> "" And ToolStripTextBox2.Text.Length = OldSearchBoxSearch.Length - 1 And OldSearchBoxSearch.IndexOf(ToolStripTextBox2.Text) = 0 Then
            Dim LS = SearchText(ToolStripTextBox2.Text, MenuStrip1, HelpToolStripMenuItem)
            For i = LS.Count - 1 To 0 Step -1
                For ii = SizeOfHelpMenu To HelpToolStripMenuItem.DropDownItems.Count - 1
                    If LS(i).Item Is HelpToolStripMenuItem.DropDownItems(ii).Tag Then
                        LS.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next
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
                Dim LocationTsmi As New ToolStripMenuItem With {.Enabled = False, .Text = L.GetLocationString}
                If Old <> LocationTsmi.Text Then
                    OutputList.Add(LocationTsmi)
                End If
                Old = LocationTsmi.Text

                Dim z As New ToolStripMenuItem With {
                    .Tag = L.Item,
                    .Text = "          " & L.Item.Text,
                    .Enabled = L.Item.Enabled
                }

                Dim ZZ = z
                LoadCopyOfDropDown(L.Item, ZZ)
                OutputList.Add(ZZ)

                AddHandler ZZ.Click, AddressOf SearchInMenusToolStripMenuItem_MouseClick
                AddHandler ZZ.MouseEnter, AddressOf SearchInMenusToolStripMenuItem_MouseEnter
            Next
            HelpToolStripMenuItem.DropDownItems.AddRange(OutputList.ToArray)
        Else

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

                Dim z As New ToolStripMenuItem With {
                    .Tag = L.Item,
                    .Text = "          " & L.Item.Text,
                    .Enabled = L.Item.Enabled
                }

                Dim ZZ = z
                LoadCopyOfDropDown(L.Item, ZZ)
                OutputList.Add(ZZ)

                AddHandler ZZ.Click, AddressOf SearchInMenusToolStripMenuItem_MouseClick
                AddHandler ZZ.MouseEnter, AddressOf SearchInMenusToolStripMenuItem_MouseEnter
            Next
            HelpToolStripMenuItem.DropDownItems.AddRange(OutputList.ToArray)
        End If
        OldSearchBoxSearch = ToolStripTextBox2.Text
        HelpToolStripMenuItem.DropDown.ResumeLayout(True)
    End Sub

#End Region

End Class
