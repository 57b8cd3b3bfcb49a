Imports System.Reflection
Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

''' <summary>The media manager's jobs, opened as Tools > Media Manager opens it, on three WAV media: drums (played by the event Intro), bass and voice.</summary>
Public Class MediaManagerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder for the three WAV files, so tests that move or delete
    ''' files don't affect one another.
    ''' </summary>
    Private ReadOnly Folder As String = NewFolder()
    ''' <summary>
    ''' Filled in the order drums, bass, voice, so Medias(0) is drums, Medias(1) bass and Medias(2)
    ''' voice; several asserts compare the project's list against this order.
    ''' </summary>
    Private ReadOnly Medias As New List(Of Media)
    ''' <summary>
    ''' This is the only action in the project, so drums is the only media counted as used. Its Name
    ''' is also the window title the editor tests search for.
    ''' </summary>
    Private ReadOnly Play As New PlayAudio With {.Name = "Drums"}
    ''' <summary>
    ''' Stays Nothing until Manager is first read.
    ''' </summary>
    Private _Manager As mediamanager

    Public Sub New()
        ' The project is replaced before anything else, because the media list, the event list and
        ' the manager all read from MainProject.OpenedProject.
        MainProject.OpenedProject = New Project
        For Each name In {"drums", "bass", "voice"}
            Medias.Add(New Media(WavNamed(Folder, name)))
        Next
        MainProject.OpenedProject.MediaList.AddRange(Medias)
        Dim ev As New Evt("Intro", MainProject.OpenedProject.StartEventList)
        ' Setting Parent to the event and adding the event to the start list are what let the
        ' usage column and the usage list find this action.
        Play.Parent = ev
        Play.Media = Medias(0)
        ev.Actions.Add(Play)
        MainProject.OpenedProject.StartEventList.Events.Add(ev)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ForgetDialogs()
        ' ToList takes a snapshot first, because closing a form changes OpenForms while the loop
        ' runs; closing every form means the next test opens a fresh manager.
        For Each window In Application.OpenForms.Cast(Of Form).ToList
            window.Close()
        Next
    End Sub

    Private Shared Function WavNamed(folder As String, name As String) As String
        Dim file = Path.Combine(folder, name & ".wav")
        ' File.Move throws if the target already exists, so each name can be used only once per
        ' folder.
        IO.File.Move(ConstantWav(folder, 0.1, 0.1), file)
        Return file
    End Function

    ''' <summary>Opened on first use, on the thread that runs the test.</summary>
    Private ReadOnly Property Manager As mediamanager
        Get
            If _Manager Is Nothing Then
                InterfaceSystem.InterfaceSystem.OpenTool(GetType(mediamanager))
                ' Last picks the newest manager form, and DoEvents lets its load handling finish
                ' before the tests read its controls.
                _Manager = Application.OpenForms.OfType(Of mediamanager).Last
                Application.DoEvents()
            End If
            Return _Manager
        End Get
    End Property

    Private Function Row(media As Media) As ListViewItem
        ' Single throws when the media has no row or more than one row, so each lookup also checks
        ' that every media is listed once.
        Return Manager.ListView1.Items.Cast(Of ListViewItem).Single(Function(item) item.Tag Is media)
    End Function

    Private Sub SelectMedia(media As Media)
        ' Clearing first leaves only the given media selected; callers that want several rows add
        ' them after this call.
        Manager.ListView1.SelectedItems.Clear()
        Row(media).Selected = True
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TheListShowsNamesStatusAndUsageAndFilters()
        ' The file is deleted before the manager is first read, so voice reads Offline while
        ' drums, whose file exists, reads Online.
        File.Delete(Medias(2).FilePath)
        Assert.Equal({"drums", "bass", "voice"}, Manager.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(1).Text))
        Assert.Equal("Online", Row(Medias(0)).SubItems(4).Text)
        Assert.Equal("Offline", Row(Medias(2)).SubItems(4).Text)
        Assert.Equal("Used in 1 actions", Row(Medias(0)).SubItems(5).Text)
        ' "AS" matches only bass, and only if the filter ignores case, so exactly one row must
        ' remain.
        Manager.ToolStripTextBox2.Text = "AS"
        Assert.Same(Medias(1), Manager.ListView1.Items.Cast(Of ListViewItem).Single.Tag)
        Manager.ToolStripTextBox2.Text = ""
        Assert.Equal(3, Manager.ListView1.Items.Count)
        ' A refresh without a filter, as after an import, empties the box and lists each once.
        Manager.ToolStripTextBox2.Text = "AS"
        Manager.RefreshList()
        Assert.Equal(3, Manager.ListView1.Items.Count)
        Assert.Equal("", Manager.ToolStripTextBox2.Text)
    End Sub

    <Fact>
    Public Sub MediaAndMediaListsAreImportedAndExported()
        ' The imported file has no extension, yet its media name is still expected to be "extra",
        ' taken from the file name.
        Dim extra = Path.ChangeExtension(WavNamed(NewFolder(), "extra"), Nothing)
        File.Move(extra & ".wav", extra)
        Answer(extra)
        Run(Manager.ImportMediaToolStripMenuItem)
        Assert.Equal(extra, MainProject.OpenedProject.MediaList.Last.FilePath)
        Assert.Equal("extra", MainProject.OpenedProject.MediaList.Last.Name)
        Dim list = Path.Combine(Folder, "media.txt")
        Answer(list)
        Run(Manager.ExportMediaListToolStripMenuItem)
        ' The export writes one path per line in list order: drums, bass, voice, then extra.
        Assert.Equal(MainProject.OpenedProject.MediaList.Select(Function(m) m.FilePath), File.ReadAllLines(list))

        MainProject.OpenedProject.MediaList.Clear()
        File.Delete(extra)
        Answer(list)
        Run(Manager.ImportMediaListToolStripMenuItem)
        ' Extra's file was deleted, and the reimported list holds only the three original medias
        ' in their original order.
        Assert.Equal(Medias.Select(Function(m) m.FilePath), MainProject.OpenedProject.MediaList.Select(Function(m) m.FilePath))
    End Sub

    <Fact>
    Public Sub ExportCopiesAndGatherMovesEveryMediaWithAProgressWindow()
        Dim exported = NewFolder()
        Manager.FolderBrowserDialog1.SelectedPath = exported
        ' The handler clicks the accept button of the dialog it is given.
        OnDialogs(Sub(dialog) dialog.AcceptButton.PerformClick())
        Run(Manager.ExportAllMediaToToolStripMenuItem)
        ' Export copies, so every file must exist in both folders; And evaluates both checks.
        Assert.All(Medias, Sub(m) Assert.True(File.Exists(Path.Combine(exported, m.Filename)) And File.Exists(Path.Combine(Folder, m.Filename))))

        Dim gathered = NewFolder()
        Manager.FolderBrowserDialog1.SelectedPath = gathered
        OnDialogs(Sub(dialog) dialog.AcceptButton.PerformClick())
        Run(Manager.GatherAllMediaToOneFolderToolStripMenuItem)
        ' Gather moves, so every original must be gone and every FilePath must now start with the
        ' gathered folder.
        Assert.All(Medias, Sub(m) Assert.True(File.Exists(Path.Combine(gathered, m.Filename)) And Not File.Exists(Path.Combine(Folder, m.Filename))))
        Assert.All(Medias, Sub(m) Assert.StartsWith(gathered, m.FilePath))
        ' No progress window may stay open after the operation ends.
        Assert.Empty(Application.OpenForms.OfType(Of operationprogress))
    End Sub

    <Fact>
    Public Sub OnlineOpenWithAndRevealWorkOnTheSelection()
        SelectMedia(Medias(1))
        Run(Manager.OnlineToolStripMenuItem)
        ' Bass starts online, so the Online item leaves it offline.
        Assert.False(Medias(1).Online)
        Dim stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/bin"))
        ' The stubs folder, four levels above the base directory, goes first on PATH, so any
        ' program that Open With or Reveal starts by name is looked up there first; the test
        ' passes if both items run without throwing.
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        SelectMedia(Medias(0))
        Run(Manager.OpenWithToolStripMenuItem)
        Run(Manager.RevealOnExplorerToolStripMenuItem)
    End Sub

    <Fact>
    Public Sub FilesAreMovedCopiedRenamedAndRelocated()
        Dim bass = Medias(1)
        Dim moved = Path.Combine(NewFolder(), "bass.wav")
        SelectMedia(bass)
        Answer(moved)
        Run(Manager.MoveToToolStripMenuItem)
        Assert.Equal(moved, bass.FilePath)
        ' Move updates the media's path and leaves no file in the original folder.
        Assert.False(File.Exists(Path.Combine(Folder, "bass.wav")))

        Dim copy = Path.Combine(NewFolder(), "copy.wav")
        SelectMedia(bass)
        Answer(copy)
        Run(Manager.CopyToToolStripMenuItem)
        Assert.True(File.Exists(copy))
        ' Copying leaves the media pointing at the moved file.
        Assert.Equal(moved, bass.FilePath)

        SelectMedia(bass)
        ' The name answer comes before the file name answer, matching the order of the two menu
        ' items run below.
        Answer("Bass line", "low.wav")
        Run(Manager.RenameMediaToolStripMenuItem)
        SelectMedia(bass)
        Run(Manager.RenameFileToolStripMenuItem)
        Assert.Equal("Bass line", bass.Name)
        ' Backslashes become slashes before GetFullPath, so GetFileName finds the last segment on
        ' any platform.
        Assert.Equal("low.wav", Path.GetFileName(Path.GetFullPath(bass.FilePath.Replace("\", "/"))))
        Assert.True(File.Exists(bass.FilePath))

        SelectMedia(bass)
        Answer(copy)
        ' Relocating points bass at the copy made earlier.
        Run(Manager.RelocateMediaToolStripMenuItem)
        Assert.Equal(copy, bass.FilePath)
    End Sub

    <Fact>
    Public Sub AnsweringNoForSeveralFilesMovesAndCopiesEachToItsChosenPath()
        ' The same scenario runs once for Move and once for Copy.
        For Each item In {Manager.MoveToToolStripMenuItem, Manager.CopyToToolStripMenuItem}
            Dim first = Path.Combine(NewFolder(), "one.wav"), second = Path.Combine(NewFolder(), "two.wav")
            SelectMedia(Medias(1))
            Row(Medias(2)).Selected = True
            ' The first path is typed, No is answered to the next dialog, and then the second path
            ' is typed; the assert below expects a file at each of the two paths.
            OnDialogs(Typed(first), Sub(dialog) dialog.DialogResult = DialogResult.No, Typed(second))
            Run(item)
            Assert.True(File.Exists(first) And File.Exists(second))
        Next
    End Sub

    <Fact>
    Public Sub UnusedMediaAreClearedDeletingMediaKeepsTheirFilesDeletingFilesErasesThem()
        Answer("")
        ' Bass and voice are used by no action, so only drums is expected to remain.
        Run(Manager.ClearAllUnusedMediaToolStripMenuItem)
        Assert.Equal({Medias(0)}, MainProject.OpenedProject.MediaList)

        ' Bass and voice are added back so that each delete command has a media to work on.
        MainProject.OpenedProject.MediaList.AddRange({Medias(1), Medias(2)})
        Manager.RefreshList()
        SelectMedia(Medias(1))
        Answer("")
        Run(Manager.DeleteMediaToolStripMenuItem1)
        Assert.True(File.Exists(Medias(1).FilePath))
        SelectMedia(Medias(2))
        Answer("")
        Run(Manager.DeleteFileToolStripMenuItem)
        Assert.False(File.Exists(Medias(2).FilePath))
        ' Both delete commands removed their media from the list, and only drums is left.
        Assert.Equal({Medias(0)}, MainProject.OpenedProject.MediaList)
    End Sub

    <Fact>
    Public Sub TheDetailPanelEditsNameAndCommentAndOpensTheActionThatUsesTheMedia()
        SelectMedia(Medias(0))
        Row(Medias(1)).Selected = True
        Application.DoEvents()
        ' With two rows selected, drums' name must still be unchanged.
        Assert.Equal("drums", Medias(0).Name)
        SelectMedia(Medias(0))
        ' The expected name and comment are checked right after the text is set, with no save
        ' step.
        Manager.TextBox1.Text = "Drum loop"
        Manager.TextBox2.Text = "from the rehearsal"
        Assert.Equal("Drum loop", Medias(0).Name)
        Assert.Equal("from the rehearsal", Medias(0).Comment)
        Dim usage = Manager.ListView2.Items.Cast(Of ListViewItem).Single
        Assert.Equal("Intro", usage.SubItems(1).Text)
        usage.Selected = True
        ' OnMouseDoubleClick is protected, so it is called through reflection to simulate a double
        ' click on the usage row.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Manager.ListView2, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
        Dim editor = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = Play.Name)
        Assert.Single(AllControls(editor).OfType(Of PlayAudioUI))
    End Sub

    <Fact>
    Public Sub TheMediaSelectorChoosesImportsAndManagesMedia()
        InterfaceSystem.InterfaceSystem.OpenEditor(Play)
        Dim selector = AllControls(Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = Play.Name)).OfType(Of mediaselector).Single
        Dim choices = AllControls(selector).OfType(Of ComboBox).Single
        Assert.Same(Medias(0), selector.SelectedMedia)
        ' Index 2 is voice, and choosing it changes Play.Media directly.
        choices.SelectedIndex = 2
        Assert.Same(Medias(2), Play.Media)
        ' The manager deletes a media: the next opening of the list follows it.
        MainProject.OpenedProject.MediaList.Remove(Medias(0))
        ' After drums is removed, opening and closing the drop-down leaves two items with voice
        ' still selected.
        choices.DroppedDown = True
        choices.DroppedDown = False
        Assert.Same(Medias(2), selector.SelectedMedia)
        Assert.Equal(2, choices.Items.Count)

        Dim extra = WavNamed(NewFolder(), "extra")
        Answer(extra)
        Press(selector, "Import New")
        ' The imported file becomes the action's media.
        Assert.Equal(extra, Play.Media.FilePath)
        Press(selector, "Manage")
        ' Single requires exactly one manager form to be open.
        Assert.Single(Application.OpenForms.OfType(Of mediamanager))
    End Sub
End Class
