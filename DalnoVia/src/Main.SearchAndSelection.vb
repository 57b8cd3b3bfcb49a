' Supports the main form's menus, event-list picker and editor panels. LoadCopyOfDropDown mirrors
' a menu tree into copies that keep their original item in Tag. Clicking a copy moves it into the
' recent searches menu and performs the original's click. SearchText and SubSearch collect
' matching menu items along with their ancestor chain. When the event list viewer's selection
' changes, menu commands are enabled to match and the ribbon is given one editor panel for the
' selection.
Imports Utilities
Imports DalnoVia.Engine
Imports DalnoVia.Utility
Imports DalnoVia.InterfaceSystem
Imports AudioContainer
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Menu Lists"
    ''' <summary>
    ''' Recursively copies only ToolStripMenuItem children, so separators and other strip items are
    ''' skipped. Each copy stores its original in Tag and gets click and hover handlers. Originals
    ''' with children are copied again beneath the new copy, giving the same nesting depth.
    ''' </summary>
    Private Sub LoadCopyOfDropDown(Original As ToolStripMenuItem, Copy As ToolStripMenuItem)
        For Each i In Original.DropDownItems
            If TypeOf i IsNot ToolStripMenuItem Then Continue For
            Dim I2 As ToolStripMenuItem
            Dim NewItem As New ToolStripMenuItem
            NewItem.Text = i.text
            NewItem.Tag = i
            I2 = NewItem
            AddHandler I2.Click, AddressOf SearchInMenusToolStripMenuItem_MouseClick
            AddHandler I2.MouseEnter, AddressOf SearchInMenusToolStripMenuItem_MouseEnter
            Copy.DropDownItems.Add(I2)
            If i.DropDownItems.Count > 0 Then
                LoadCopyOfDropDown(i, I2)
            End If
        Next
    End Sub

#End Region

#Region "Recent Searches"

    ''' <summary>
    ''' Lowercases the query once so SubSearch can compare case-insensitively. Only descendants of
    ''' each top-level item are tested, never the top-level items themselves. Each result's Location
    ''' starts with its top-level item.
    ''' </summary>
    Public Function SearchText(ByVal Text As String, TSM As MenuStrip, Optional MenuToIgnore As ToolStripMenuItem = Nothing) As List(Of LocatedTSMI)
        Dim list As New List(Of LocatedTSMI)
        For Each i As ToolStripMenuItem In TSM.Items
            If i Is MenuToIgnore Then Continue For
            SubSearch(Text.ToLower, list, i, New List(Of Object) From {i})
        Next
        Return list
    End Function
    ''' <summary>
    ''' All recursion levels share one ResultsList, and the function returns that same list. InStr
    ''' gives a 1-based position or 0, so any nonzero value counts as a match. For example,
    ''' searching "save" finds File &gt; Recent &gt; Save Copy with Location {File, Recent}.
    ''' </summary>
    Public Function SubSearch(ByVal Text As String, ByRef ResultsList As List(Of LocatedTSMI), DropdownList As ToolStripMenuItem, CurrentParents As List(Of Object)) As List(Of LocatedTSMI)
        For Each i In DropdownList.DropDownItems
            If TypeOf i IsNot ToolStripMenuItem Then Continue For
            If InStr(i.Text.ToLower, Text) Then
                ResultsList.Add(New LocatedTSMI With {.Item = i, .Location = CurrentParents})
            End If
            If i.DropDownItems.Count > 0 Then
                ' Copies the path before appending, so a sibling branch never inherits this item's
                ' entry. Appending to CurrentParents directly would corrupt the Location of later
                ' results.
                Dim UpdatedCurrentParent As New List(Of Object)
                UpdatedCurrentParent.AddRange(CurrentParents)
                UpdatedCurrentParent.Add(i)
                SubSearch(Text, ResultsList, i, UpdatedCurrentParent)
            End If
        Next
        Return ResultsList
    End Function

    ''' <summary>
    ''' On the first click, the copy is added to the recent searches menu, its text is trimmed and
    ''' its sub-items are removed, leaving a flat shortcut. Tag holds the original item, so
    ''' PerformClick runs the real command.
    ''' </summary>
    Private Sub SearchInMenusToolStripMenuItem_MouseClick(sender As Object, e As EventArgs)
        If Not RecentSearchesToolStripMenuItem.DropDownItems.Contains(sender) Then
            RecentSearchesToolStripMenuItem.DropDownItems.Add(sender)
            RecentSearchesToolStripMenuItem.Enabled = True
            sender.Text = sender.Text.Trim
            sender.DropDownItems.Clear()
        End If
        sender.Tag.PerformClick()
        HelpToolStripMenuItem.DropDown.Close()
    End Sub
    ''' <summary>
    ''' Hovering opens the copy's own submenu so nested copies can be browsed.
    ''' </summary>
    Private Sub SearchInMenusToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs)
        sender.ShowDropDown()
    End Sub
    ''' <summary>
    ''' Each time the menu opens, every recent entry takes the current Enabled state of the original
    ''' item it forwards to.
    ''' </summary>
    Private Sub RecentSearchesToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles RecentSearchesToolStripMenuItem.DropDownOpened
        For Each i As ToolStripMenuItem In RecentSearchesToolStripMenuItem.DropDownItems
            i.Enabled = i.Tag.Enabled
        Next
    End Sub

#End Region

#Region "Event Lists Menu"

    ''' <summary>
    ''' Each opening appends one item per event list, then removes items from the front until the
    ''' count equals the list count. This drops the items from the previous opening. For example,
    ''' with 3 lists and 3 old items, 6 exist after the loop and the first 3 are removed.
    ''' </summary>
    Private Sub EventsListsSelectorMenu_DropDownOpened(sender As Object, e As EventArgs) Handles EventsListsSelectorMenu.DropDownOpened
        For Each i In MainProject.OpenedProject.EventLists
            'Add the item
            EventsListsSelectorMenu.DropDownItems.Add(i.Name)
            'Check whether it needs to be checked
            If i Is EventListViewer1.StartEventList Then CType(EventsListsSelectorMenu.DropDownItems(EventsListsSelectorMenu.DropDownItems.Count - 1), ToolStripMenuItem).Checked = True
            'Assign an action
            AddHandler EventsListsSelectorMenu.DropDownItems(EventsListsSelectorMenu.DropDownItems.Count - 1).Click, AddressOf SelectEventList_Click
        Next
        'Remove trailing items of the list
        While EventsListsSelectorMenu.DropDownItems.Count > MainProject.OpenedProject.EventLists.Count
            EventsListsSelectorMenu.DropDownItems.RemoveAt(0)
        End While
    End Sub
    Private Sub SelectEventList_Click(sender As Object, e As EventArgs)
        sender = CType(sender, ToolStripMenuItem)

        ' Menu position matches the EventLists index because the opener trims old items from the
        ' front.
        Dim index = EventsListsSelectorMenu.DropDownItems.IndexOf(sender)
        SelectEventList(index)
    End Sub
    ''' <summary>
    ''' Sets the viewer's list and the menu caption. It checks the starter option only when this
    ''' list is the project's start list.
    ''' </summary>
    Public Sub SelectEventList(index As Integer)
        'Set the new list
        EventListViewer1.StartEventList = MainProject.OpenedProject.EventLists(index)
        EventsListsSelectorMenu.Text = "Event Lists / " & EventListViewer1.StartEventList.Name
        'Update the Other tabs
        RenameToolStripMenuItem.Enabled = True
        DeleteToolStripMenuItem.Enabled = True
        DefineAsTheStarterListToolStripMenuItem.Checked = MainProject.OpenedProject.StartEventList Is EventListViewer1.StartEventList
    End Sub
    Public Sub SelectEventList(list As EvtList)
        SelectEventList(MainProject.OpenedProject.EventLists.IndexOf(list))
    End Sub
#End Region

#Region "Picked Element Selected"
    Private Sub EventListViewer1_SelectedObjectsChanged(SelectedNow As List(Of Object)) Handles EventListViewer1.SelectedObjectsChanged
        ' Clipboard and element commands need at least one selected object.
        For Each i As ToolStripMenuItem In {CutToolStripMenuItem, CopyToolStripMenuItem, PasteToolStripMenuItem, EditSelectedElementToolStripMenuItem, DuplicateElementToolStripMenuItem, DuplicateElementAsReferenceToolStripMenuItem, DeleteElementToolStripMenuItem}
            i.Enabled = SelectedNow.Count > 0
        Next

        ' Separators and the three commands that work without a selection are left unchanged.
        For Each i In EventToolStripMenuItem.DropDownItems
            If TypeOf i Is ToolStripSeparator OrElse
                {NewEventToolStripMenuItem, EditEventsOrderToolStripMenuItem, FindReplaceToolStripMenuItem}.Contains(i) Then Continue For
            i.Enabled = SelectedNow.Count > 0
        Next

        For Each i In ActionToolStripMenuItem.DropDownItems
            If TypeOf i Is ToolStripSeparator Then
            ElseIf {NewActionBeforeToolStripMenuItem, NewActionAfterToolStripMenuItem}.Contains(i) Then
                i.Enabled = SelectedNow.Count > 0
            Else
                ' Action-specific commands require every selected object to be an Action, unlike
                ' inserting new actions before or after.
                i.Enabled = SelectedNow.Count > 0 AndAlso SelectedNow.All(Function(o) TypeOf o Is Actions.Action)
            End If
        Next
        ' An empty selection keeps the current editor panels.
        If SelectedNow.Count = 0 Then Exit Sub
        'If all the selected objects are of the same type, show their properties in the right panel
        Dim t As Type = Utils.IsThisListMadeOnlyOfOneType(SelectedNow)
        ' Mixed selections, objects without an editor and Live mode open no new panel.
        Dim PanelToShow = If(t Is Nothing OrElse InterfaceSystem.Mode = InterfaceSystem.InterfaceMode.Live, Nothing, InterfaceSystem.OpenEditorPanel(SelectedNow(0), ""))
        If PanelToShow IsNot Nothing Then
            Dim panel = Docker.ConvertToPanel(PanelToShow)
            Ribbon.AddPanel(panel, SelectedNow(0).Name)
            EditorTabs.Add(panel)
            Ribbon.CutTo(panel)
        End If
        'Then, once the new panel is shown, delete the old ones
        While EditorTabs.Count > 1
            ' Removing from the front until one panel remains keeps the newest panel. If no panel
            ' was opened, the most recent existing one stays.
            Ribbon.RemovePanel(EditorTabs(0))
            EditorTabs.RemoveAt(0)
        End While
    End Sub

#End Region


    Private Sub status_DoubleClick(sender As Object, e As EventArgs) Handles status.DoubleClick
        MsgBox("History")
    End Sub

    'Called every time the size is changed
    Private Sub Main_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If My.Settings.FixRibbonHeight Then
            ' A height under 155, as when minimized, would put the splitter above the first pane.
            If SplitContainer1.Height - (20 + 135) < SplitContainer1.Panel1MinSize Then Exit Sub
            ' Leaves 155 pixels for the lower pane; for example, a height of 600 puts the splitter
            ' at 445.
            SplitContainer1.SplitterDistance = SplitContainer1.Height - (20 + 135)
        End If
    End Sub

    Private Sub CustomMenuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomMenuToolStripMenuItem.Click
        ' Needs a first event with a first action and a non-empty PlayingEvents; otherwise the
        ' indexing throws.
        EventListViewer1.StartEventList.Events(0).Actions(0).SetPos(PlayingEvents(0), 100)
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form

End Class
