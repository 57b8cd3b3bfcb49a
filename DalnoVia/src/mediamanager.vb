' A Windows Forms window that lists the opened project's media and lets the user import, export,
' gather, move, copy, rename, relocate and remove them. RefreshList rebuilds the list from
' MainProject.OpenedProject.MediaList, colours each row by CheckOnline, fills three status
' dropdowns whose entries point back at list rows, and then runs the selection handler so the
' detail panel and menu states match. Each row's Tag holds its Media object, and the action
' handlers read and change media through that Tag, many of them calling RefreshList afterwards.
' The filter box and RefreshList call each other through TextChanged, and the detail text boxes
' write edits straight into the selected Media.
Imports System.IO
Imports DalnoVia.Utility

Public Class mediamanager
    Implements InterfaceSystem.IInterfaceSystemComponent
    ''' <summary>
    ''' Progress window for the gather and export-all loops; each run makes a new one sized to the
    ''' media count and advances it once per file.
    ''' </summary>
    Dim OperationDisplayer As operationprogress

    Private Sub mediamanager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshList()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole view; the filter is a case-insensitive substring test on the media Name.
    ''' The status dropdowns are emptied first because their entries are made again on every pass.
    ''' </summary>
    Public Sub RefreshList(Optional filter As String = "")
        ListView1.Items.Clear()
        UnknownMediaStatusToolStripMenuItem.DropDownItems.Clear()
        UnusedMediaToolStripMenuItem.DropDownItems.Clear()
        MediaOnlineStatusToolStripMenuItem.DropDownItems.Clear()

        ' Calling without a filter also empties the filter box. This raises TextChanged only if
        ' the box held text; that re-enters here once with "" and fills the list, so this pass
        ' ends.
        If filter = "" AndAlso ToolStripTextBox2.Text <> "" Then
            ToolStripTextBox2.Text = ""
            Exit Sub
        End If


        For Each med In MainProject.OpenedProject.MediaList
            If filter <> "" Then
                If Not med.Name.ToLower.Contains(filter.ToLower) Then Continue For
            End If
            ' The first column is the media's 1-based position in the full MediaList, not the row
            ' index, so filtered rows keep their project numbers: if only the third media matches,
            ' its row still shows "3".
            Dim it = ListView1.Items.Add(MainProject.OpenedProject.MediaList.IndexOf(med) + 1)
            it.SubItems.Add(med.Name)
            it.SubItems.Add(med.Type.ToString)
            it.SubItems.Add(med.FilePath)
            it.SubItems.Add(IIf(med.CheckOnline, "Online", "Offline"))
            ' One usage lookup serves both the count column and the unused dropdown below.
            Dim actions = Utils.WhereIsItUsed(med)
            it.SubItems.Add("Used in " & actions.Count & " actions")
            If med.Type = Media.Types.Unknown Then
                AddSubLineToDropDown(UnknownMediaStatusToolStripMenuItem.DropDownItems, med.Name, it)
            End If

            If actions.Count = 0 Then
                AddSubLineToDropDown(UnusedMediaToolStripMenuItem.DropDownItems, med.Name, it)
            End If

            ' Row colour, the offline dropdown and the Status column all come from CheckOnline.
            Dim online = med.CheckOnline
            If online Then
                it.BackColor = Color.FromArgb(48, 88, 48)
            Else
                AddSubLineToDropDown(MediaOnlineStatusToolStripMenuItem.DropDownItems, med.Name, it)
                it.BackColor = Color.FromArgb(88, 48, 48)
            End If

            ' Every handler below reaches the Media through this Tag, so each row must carry it.
            it.Tag = med
        Next

        ' Icons come from ImageList1: 0 for the all-good state, 1 for offline media, 2 for unknown
        ' or unused media. With two offline media, for example, the text reads "2 Medias Offline"
        ' in red. The counts only cover rows that passed the filter.
        If MediaOnlineStatusToolStripMenuItem.DropDownItems.Count = 0 Then
            MediaOnlineStatusToolStripMenuItem.Text = "All Media Online"
            MediaOnlineStatusToolStripMenuItem.ForeColor = Color.Green
            MediaOnlineStatusToolStripMenuItem.Image = ImageList1.Images(0)
        Else
            MediaOnlineStatusToolStripMenuItem.Text = MediaOnlineStatusToolStripMenuItem.DropDownItems.Count & " Medias Offline"
            MediaOnlineStatusToolStripMenuItem.ForeColor = Color.Red
            MediaOnlineStatusToolStripMenuItem.Image = ImageList1.Images(1)
        End If

        If UnknownMediaStatusToolStripMenuItem.DropDownItems.Count = 0 Then
            UnknownMediaStatusToolStripMenuItem.Text = "0 Unknown Media"
            UnknownMediaStatusToolStripMenuItem.ForeColor = Color.Green
            UnknownMediaStatusToolStripMenuItem.Image = ImageList1.Images(0)
        Else
            UnknownMediaStatusToolStripMenuItem.Text = UnknownMediaStatusToolStripMenuItem.DropDownItems.Count & " Unknown Medias"
            UnknownMediaStatusToolStripMenuItem.ForeColor = Color.FromArgb(255, 128, 0)
            UnknownMediaStatusToolStripMenuItem.Image = ImageList1.Images(2)
        End If

        ' Enabled only when at least one listed row has no usage.
        ClearAllUnusedMediaToolStripMenuItem.Enabled = UnusedMediaToolStripMenuItem.DropDownItems.Count > 0

        If UnusedMediaToolStripMenuItem.DropDownItems.Count = 0 Then
            UnusedMediaToolStripMenuItem.Text = "All Media Used"
            UnusedMediaToolStripMenuItem.ForeColor = Color.Green
            UnusedMediaToolStripMenuItem.Image = ImageList1.Images(0)
        Else
            UnusedMediaToolStripMenuItem.Text = UnusedMediaToolStripMenuItem.DropDownItems.Count & " Unused Medias"
            UnusedMediaToolStripMenuItem.ForeColor = Color.FromArgb(255, 128, 0)
            UnusedMediaToolStripMenuItem.Image = ImageList1.Images(2)
        End If

        ' The rebuilt list has no selected rows, so this clears the detail panel and disables the
        ' per-media menu items.
        ListView1_SelectedIndexChanged(New Object, New EventArgs)
    End Sub

    ''' <summary>
    ''' The new dropdown entry keeps the ListViewItem in its Tag so that clicking it can select that
    ''' row.
    ''' </summary>
    Private Sub AddSubLineToDropDown(ByVal droplist As System.Windows.Forms.ToolStripItemCollection, text As String, toselect As ListViewItem)
        Dim a = droplist.Add(text)
        a.Tag = toselect
        AddHandler a.Click, AddressOf MediaError_Click
    End Sub

    ''' <summary>
    ''' Selects only the row this dropdown entry points to and clears every other selection, then
    ''' scrolls it into view. sender.Tag is late-bound. The entries are rebuilt together with the
    ''' rows, so the row is in the current list.
    ''' </summary>
    Private Sub MediaError_Click(sender As Object, e As EventArgs)
        For Each it As ListViewItem In ListView1.Items
            it.Selected = (it Is sender.Tag)
        Next
        ListView1.SelectedItems(0).EnsureVisible()
    End Sub

    Private Sub ToolStripTextBox2_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox2.TextChanged
        ' Filters again on every keystroke.
        RefreshList(ToolStripTextBox2.Text)
    End Sub

    ''' <summary>
    ''' Each chosen file becomes a new Media appended to the project. The list is refreshed even
    ''' when the dialog is cancelled, and calling RefreshList without a filter also empties the
    ''' filter box.
    ''' </summary>
    Private Sub ImportMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportMediaToolStripMenuItem.Click
        OpenFileDialog1.Multiselect = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            For Each fil In OpenFileDialog1.FileNames
                Dim med As New Media(fil)
                MainProject.OpenedProject.MediaList.Add(med)
            Next
        End If
        RefreshList()
    End Sub

    ''' <summary>
    ''' Moves every project file into the chosen folder, keeping its Filename, and points its
    ''' FilePath at the new place. If File.Move throws, for example because a file of that name is
    ''' already there, the loop stops, and files moved before it stay moved and relinked.
    ''' </summary>
    Private Sub GatherAllMediaToOneFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GatherAllMediaToOneFolderToolStripMenuItem.Click
        FolderBrowserDialog1.Description = "This operation will gather (move, not copy) all Media to the selected folder. Be sure of what you're doing, in particular if theses files are used in other projects." & vbCrLf & "If you need to copy the Medias, use the Export All Media button."
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            OperationDisplayer = New operationprogress(MainProject.OpenedProject.MediaList.Count, 0)
            OperationDisplayer.Show()
            For Each med In MainProject.OpenedProject.MediaList
                IO.File.Move(med.FilePath, FolderBrowserDialog1.SelectedPath & "\" & med.Filename)
                med.FilePath = FolderBrowserDialog1.SelectedPath & "\" & med.Filename
                OperationDisplayer.NextOperation()
            Next
        End If
    End Sub

    ''' <summary>
    ''' A plain file of the media's paths, one a line.
    ''' </summary>
    Private Sub ExportMediaListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportMediaListToolStripMenuItem.Click
        ' Writes one FilePath per line in project order; an existing file is overwritten.
        Dim sfd As New SaveFileDialog With {.Title = "Export Media List", .Filter = "Media lists|*.txt|All Files|*.*"}
        If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub
        File.WriteAllLines(sfd.FileName, MainProject.OpenedProject.MediaList.Select(Function(m) m.FilePath))
    End Sub

    ''' <summary>
    ''' Adds each file of a media list that exists.
    ''' </summary>
    Private Sub ImportMediaListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportMediaListToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog With {.Title = "Import Media List", .Filter = "Media lists|*.txt|All Files|*.*"}
        If ofd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Paths that do not exist on disk are skipped silently. A path the project already holds
        ' is added again as a separate Media, because nothing checks for duplicates.
        For Each line In File.ReadAllLines(ofd.FileName)
            If File.Exists(line) Then MainProject.OpenedProject.MediaList.Add(New Media(line))
        Next
        RefreshList()
    End Sub

    ''' <summary>
    ''' Copies every file into the chosen folder under its Filename, but FilePath is not changed.
    ''' File.Copy does not overwrite, so a name already present throws and ends the loop.
    ''' </summary>
    Private Sub ExportAllMediaToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAllMediaToToolStripMenuItem.Click
        FolderBrowserDialog1.Description = "This operation will copy all Media to the selected folder, but not link the Project Medias to them."
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            OperationDisplayer = New operationprogress(MainProject.OpenedProject.MediaList.Count, 0)
            OperationDisplayer.Show()
            For Each med In MainProject.OpenedProject.MediaList
                IO.File.Copy(med.FilePath, FolderBrowserDialog1.SelectedPath & "\" & med.Filename)
                OperationDisplayer.NextOperation()
            Next

        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' The TypeOf test skips separators and other non-menu entries. Every menu item is enabled
        ' as soon as any row is selected.
        For Each ite As ToolStripItem In MediaToolStripMenuItem.DropDownItems
            If TypeOf ite Is ToolStripMenuItem Then
                ite.Enabled = Me.ListView1.SelectedItems.Count > 0
            End If
        Next


        ' The detail panel only works for exactly one selection.
        GroupBox1.Enabled = (Me.ListView1.SelectedItems.Count = 1)

        If Me.ListView1.SelectedItems.Count = 1 Then
            Dim med As Media = Me.ListView1.SelectedItems(0).Tag
            ' Setting these boxes raises their TextChanged handlers. With exactly one row
            ' selected, those handlers write the same values back into this Media.
            TextBox1.Text = med.Name
            TextBox2.Text = med.Comment
            TextBox3.Text = med.FilePath

            ListView2.Items.Clear()
            ' One row per use of the media: event list, event and action, with the action kept in
            ' the Tag for double-click.
            For Each acti In Utils.WhereIsItUsed(med)
                Dim e2 As ListViewItem = ListView2.Items.Add(acti.EvtList.Name)
                e2.SubItems.Add(acti.Evt.Name)
                e2.SubItems.Add(acti.Action.Name)
                e2.Tag = acti.Action
            Next
        Else
            ' The TextChanged handlers exit here because the selection count is not 1, so no Media
            ' gets blanked.
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""

            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub ListView2_MouseDoubleClick(sender As Object, e As EventArgs) Handles ListView2.MouseDoubleClick
        If ListView2.SelectedItems.Count = 1 Then
            ' Opens the editor for the action stored in the row's Tag.
            InterfaceSystem.InterfaceSystem.OpenEditor(ListView2.SelectedItems(0).Tag)
        End If
    End Sub

    Private Sub OnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlineToolStripMenuItem.Click
        For Each a As ListViewItem In Me.ListView1.SelectedItems
            ' Applies the menu item's checked state to every selected Media.
            a.Tag.Online = OnlineToolStripMenuItem.Checked
        Next
        RefreshList()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        For Each a As ListViewItem In ListView1.SelectedItems
            ' Hands each selected file path to Process.Start.
            Process.Start(a.Tag.FilePath)
        Next
    End Sub

    ''' <summary>
    ''' Acts on the first selected row only. The path is quoted so that spaces stay in one argument.
    ''' </summary>
    Private Sub OpenWithToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenWithToolStripMenuItem.Click
        Dim a As New Process
        a.StartInfo.FileName = "openwith.exe"
        a.StartInfo.Arguments = """" + ListView1.SelectedItems(0).Tag.FilePath + """"
        a.Start()
    End Sub

    Private Sub RevealOnExplorerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevealOnExplorerToolStripMenuItem.Click
        For Each a As ListViewItem In ListView1.SelectedItems
            Dim b As New Process
            b.StartInfo.FileName = "explorer.exe"
            ' The /select switch opens the folder with the file highlighted.
            b.StartInfo.Arguments = "/select,""" + a.Tag.FilePath + """"
            b.Start()
        Next
    End Sub

    ''' <summary>
    ''' destination works as a small state: "" means the question has not been asked yet, "-1" means
    ''' ask with the dialog for every file, and any other value is a folder used for every remaining
    ''' file. For three selected rows with Yes, even the first file goes to folder\Filename, so a
    ''' name changed in the dialog is not used. With one row, the question is skipped and the exact
    ''' dialog path is used.
    ''' </summary>
    Private Sub MoveToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToToolStripMenuItem.Click
        Dim destination As String = ""
        For Each a As ListViewItem In ListView1.SelectedItems

            If destination = "" Or destination = "-1" Then
                SaveFileDialog1.FileName = a.Tag.Filename
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    ' Only asked once: after Yes or No, destination is no longer "".
                    If destination = "" And ListView1.SelectedItems.Count > 1 Then
                        Select Case MsgBox("Do you wish to place all other files in " & Utils.GetFolder(SaveFileDialog1.FileName) & "? Answering no will ask for each file.", MsgBoxStyle.YesNoCancel)
                            Case MsgBoxResult.Yes
                                destination = Utils.GetFolder(SaveFileDialog1.FileName)
                            Case MsgBoxResult.No
                                destination = "-1"
                            Case MsgBoxResult.Cancel
                                Exit Sub
                        End Select
                    End If

                Else
                    ' Cancelling a dialog ends the whole loop. Files moved earlier stay moved, and
                    ' RefreshList is not reached.
                    Exit Sub
                End If
            End If

            ' An empty destination, or "-1", uses the exact path from the dialog, including a file
            ' name changed there.
            If destination = "" Or destination = "-1" Then
                File.Move(a.Tag.Filepath, SaveFileDialog1.FileName)
                a.Tag.Filepath = SaveFileDialog1.FileName
            Else
                ' Only this branch relies on Filename, so the file keeps its current name inside
                ' the shared folder.
                File.Move(a.Tag.Filepath, destination + "\" + a.Tag.Filename)
                a.Tag.Filepath = destination + "\" + a.Tag.Filename
            End If

        Next

        RefreshList()
    End Sub

    ''' <summary>
    ''' Same destination states as the move handler, but only the disk is touched. FilePath stays on
    ''' the original, and File.Copy throws if the target exists.
    ''' </summary>
    Private Sub CopyToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToToolStripMenuItem.Click
        Dim destination As String = ""
        For Each a As ListViewItem In ListView1.SelectedItems

            If destination = "" Or destination = "-1" Then

                SaveFileDialog1.FileName = a.Tag.Filename
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    If destination = "" And ListView1.SelectedItems.Count > 1 Then


                        Select Case MsgBox("Do you wish to copy all other files in " & Utils.GetFolder(SaveFileDialog1.FileName) & "? Answering no will ask for each file.", MsgBoxStyle.YesNoCancel)
                            Case MsgBoxResult.Yes
                                destination = Utils.GetFolder(SaveFileDialog1.FileName)
                            Case MsgBoxResult.No
                                destination = "-1"
                            Case MsgBoxResult.Cancel
                                Exit Sub

                        End Select
                    End If

                Else
                    Exit Sub
                End If
            End If

            If destination = "" Or destination = "-1" Then
                IO.File.Copy(a.Tag.Filepath, SaveFileDialog1.FileName)
            Else
                IO.File.Copy(a.Tag.Filepath, destination + "\" + a.Tag.Filename)
            End If


        Next

    End Sub

    Private Sub RenameMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameMediaToolStripMenuItem.Click
        For Each a As ListViewItem In ListView1.SelectedItems
            ' An empty answer, which is also what a cancelled InputBox returns, leaves the name
            ' unchanged.
            Dim answer = InputBox("How to name " + a.Tag.Name + "?", "Rename Media")
            If answer <> "" Then
                a.Tag.Name = answer
            End If
        Next
        RefreshList()
    End Sub

    Private Sub RenameFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameFileToolStripMenuItem.Click
        For Each a As ListViewItem In ListView1.SelectedItems
            ' The answer is the complete new file name, so any extension must be typed too.
            Dim answer = InputBox("How to name " + a.Tag.Filename + ", in Media " + a.Tag.Name + "?", "Rename File")
            If answer <> "" Then
                ' The file stays in the folder that Utils.GetFolder gives for its current path.
                IO.File.Move(a.Tag.FilePath, Utils.GetFolder(a.Tag.FilePath) + "\" + answer)
                ' GetFolder is read from the old FilePath before the assignment, so this names the
                ' same folder used for the move.
                a.Tag.FilePath = Utils.GetFolder(a.Tag.FilePath) + "\" + answer
            End If
        Next
        RefreshList()
    End Sub

    Private Sub DeleteMediaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DeleteMediaToolStripMenuItem1.Click
        ' Removes the project link only; any answer other than No goes ahead.
        If MsgBox("Are you sure you want to delete " & ListView1.SelectedItems.Count & " Medias from the project? This will not erase files on disk, it will just destroy the link between theses files and the project", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' Removing from MediaList does not remove rows from the ListView until RefreshList, so
        ' SelectedItems stays stable during the loop.
        For i = ListView1.SelectedItems.Count - 1 To 0 Step -1
            MainProject.OpenedProject.MediaList.Remove(ListView1.SelectedItems(i).Tag)
        Next

        RefreshList()
    End Sub

    Private Sub DeleteFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteFileToolStripMenuItem.Click
        If MsgBox("Are you sure you want to permanently delete " & ListView1.SelectedItems.Count & " Medias from the project and erase the corresponding files on disk?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        For i = ListView1.SelectedItems.Count - 1 To 0 Step -1
            ' The file is deleted before the media is removed. If Delete throws, that media and
            ' every one after it stay in the project.
            IO.File.Delete(ListView1.SelectedItems(i).Tag.FilePath)
            MainProject.OpenedProject.MediaList.Remove(ListView1.SelectedItems(i).Tag)
        Next

        RefreshList()
    End Sub

    ''' <summary>
    ''' Renames as the user types and updates only the Name column, so the status dropdown entries
    ''' keep the old name until the next refresh.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub

        ListView1.SelectedItems(0).Tag.Name = TextBox1.Text
        ListView1.SelectedItems(0).SubItems(1).Text = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Shared by the panel button and the menu item. It acts on the first selected row, updating
    ''' its Path column before asking the Media to relocate.
    ''' </summary>
    Private Sub RelocateMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Button1.Click, RelocateMediaToolStripMenuItem.Click
        OpenFileDialog1.Multiselect = False

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ListView1.SelectedItems(0).SubItems(3).Text = OpenFileDialog1.FileName
            ListView1.SelectedItems(0).Tag.Relocate(OpenFileDialog1.FileName)
            ' The path box mirrors the change only when the detail panel is active.
            If ListView1.SelectedItems.Count = 1 Then
                TextBox3.Text = OpenFileDialog1.FileName
            End If
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' Comments are saved as the user types, but only for a single selection.
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        ListView1.SelectedItems(0).Tag.Comment = TextBox2.Text
    End Sub

    Private Sub ClearAllUnusedMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllUnusedMediaToolStripMenuItem.Click
        ' Scans the whole MediaList, not just the filtered rows, so the count offered can be
        ' larger than the unused dropdown shows while a filter is active. Matches are collected
        ' first so MediaList is not changed while it is being enumerated.
        Dim ToRemove As New List(Of Media)
        For Each ite In MainProject.OpenedProject.MediaList
            If Utils.WhereIsItUsed(ite).Count = 0 Then
                ToRemove.Add(ite)
            End If
        Next

        If MsgBox(ToRemove.Count & " Medias are not currently used in the Project. Do you wish to remove them from the Project?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            For Each ite In ToRemove
                MainProject.OpenedProject.MediaList.Remove(ite)
            Next

            RefreshList()
        End If
    End Sub
    ''' <summary>
    ''' Both update flags are False, and the two interface callbacks below do nothing.
    ''' </summary>
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
