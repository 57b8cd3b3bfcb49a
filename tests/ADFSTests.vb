Imports Utilities

Public Class ADFSTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own GUID-named folder under
    ''' the temp path.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "adfs." & Guid.NewGuid().ToString("N"))

    Private Function NewFile(Optional name As String = "app.ini") As String
        Directory.CreateDirectory(Folder)
        Return Path.Combine(Folder, name)
    End Function

    <Fact>
    Public Sub SavedSettingsComeBackFromTheFile()
        Dim file = NewFile()
        Dim written As New ADFS(file)
        written.SaveProperty("Name", "Show")
        written.SaveProperty("Notes", "line one" & vbCrLf & "line two")
        ' Saving an existing name replaces its value rather than adding an entry. That is why the
        ' reread file has two properties, not three.
        written.SaveProperty("Name", "Second show")
        Assert.Equal(ADFS.DifferentStatus.Modified, written.Status)
        written.Save()
        Assert.Equal(ADFS.DifferentStatus.Saved, written.Status)

        Dim read As New ADFS(file)
        Assert.Equal(2, read.Properties.Count)
        Assert.Equal("Second show", read.ReadProperty("Name"))
        Assert.Equal("line one" & vbCrLf & "line two", read.ReadProperty("Notes"))
        Assert.Equal("fallback", read.ReadProperty("Missing", "fallback"))
    End Sub

    <Fact>
    Public Sub OnlyTheFirstEqualsSignSeparatesNameFromValue()
        Dim settings As New ADFS(NewFile(), True)
        settings.LoadFromText({"a=b=c", "no separator", "first=1", "first=2"})
        ' The count is three, not four: "no separator" has no equals sign and is dropped, while
        ' both "first" lines are kept. ReadProperty then returns the earlier one, "1".
        Assert.Equal(3, settings.Properties.Count)
        Assert.Equal("b=c", settings.ReadProperty("a"))
        Assert.Equal("1", settings.ReadProperty("first"))
        Assert.False(settings.Exists("no separator"))
    End Sub

    <Fact>
    Public Sub SerializedTextReadsBackWithTheSameNames()
        Dim written As New ADFS(NewFile(), True)
        written.SaveProperty("Name", "Show")
        written.SaveProperty("Version", "2")
        Dim read As New ADFS(NewFile("copy.ini"), True)
        read.LoadFromText(written.SerializeProperties())
        ' Properties come back in the order they were saved.
        Assert.Equal({"Name", "Version"}, read.Properties.Select(Function(p) p.Name))
    End Sub

    <Fact>
    Public Sub DeleteRemovesOnlyTheFirstOfDuplicateNames()
        Dim settings As New ADFS(NewFile(), True)
        settings.LoadFromText({"first=1", "first=2"})
        ' With two "first" entries, DeleteProperty drops the earlier one, so the value read
        ' afterwards is the later one, "2".
        settings.DeleteProperty("first")
        Assert.Equal("2", settings.ReadProperty("first"))
    End Sub

    <Fact>
    Public Sub BackupsTakeTheNextFreeNumber()
        Dim settings As New ADFS(NewFile(), True)
        settings.SaveProperty("k", "v")
        Dim first = settings.SaveBackup()
        Dim second = settings.SaveBackup()
        ' A backup is named after the file, with -backup and the lowest unused number before its
        ' extension. So app.ini gives app-backup1.ini, then app-backup2.ini, and a file without an
        ' extension gets a backup without one.
        Assert.Equal(Path.Combine(Folder, "app-backup1.ini"), first)
        Assert.Equal(Path.Combine(Folder, "app-backup2.ini"), second)
        Assert.Equal("v", New ADFS(second).ReadProperty("k"))
        Assert.Equal(Path.Combine(Folder, "noext-backup1"), New ADFS(NewFile("noext"), True).SaveBackup())
    End Sub

    <Fact>
    Public Sub SavingWithoutANameThrows()
        Dim settings As New ADFS(NewFile(), True)
        Assert.ThrowsAny(Of Exception)(Sub() settings.SaveProperty("", "v"))
        ' An empty value is refused too when the third argument is True.
        Assert.ThrowsAny(Of Exception)(Sub() settings.SaveProperty("k", "", True))
    End Sub
End Class
