Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

''' <summary>
''' Each test uses the shared MainProject.OpenedProject, either assigning it or acting on whatever
''' it holds, so the tests depend on that global state.
''' </summary>
Public Class ProjectFileTests
    <Fact>
    Public Sub AProjectWithAnAudioSetupIsSavedAndOpenedAgain()
        Dim folder = NewFolder()
        Dim player As New AudioPlayer With {.Name = "Player"}
        Dim mixer As New AudioMixer With {.Name = "Mixer", .AmountOfInputs = 1}
        mixer.OutputNames(0) = "Mix #1"
        Dim layout = Setup(player, mixer)
        Connect(layout(0), 0, layout(1), 0)
        Dim media As New Media(ConstantWav(folder, 0.5, 0.5))
        MainProject.OpenedProject.MediaList.Add(media)
        ' The comment contains a CRLF, so the round trip checks that a multi-line comment is saved
        ' and read back unchanged.
        Dim ev As New Evt("Intro", MainProject.OpenedProject.StartEventList) With {.Comment = "first line" & vbCrLf & "second line"}
        ev.Actions.Add(New PlayAudio With {.Parent = ev, .Device = player, .Media = media})
        MainProject.OpenedProject.StartEventList.Events.Add(ev)
        Dim file = Path.Combine(folder, "show.alb")
        DalnoVia.ProjectManagement.SaveProjectToFile(file)

        ' After opening, MainProject.OpenedProject is the reloaded project, so every object
        ' checked below comes from the file and not from the ones built above.
        DalnoVia.ProjectManagement.OpenProject(file)
        Dim opened = MainProject.OpenedProject
        Dim openedEvent = opened.StartEventList.Events(0)
        Assert.Equal("first line" & vbCrLf & "second line", openedEvent.Comment)
        Assert.Equal(Media.MediaStatus.Online, opened.MediaList(0).Status)
        Dim openedPlayer = CType(openedEvent.Actions(0), PlayAudio).Device
        Assert.Equal("Player", openedPlayer.Name)
        Dim openedMixer = CType(opened.AudioSetup.Devices(1).Device, AudioMixer)
        Assert.Equal("Mix #1", openedMixer.OutputNames(0))
        ' The input volume is set explicitly before playing, so the measured mix level depends on
        ' that value.
        openedMixer.Inputs(0).Volume = 1
        openedPlayer.Play(openedPlayer.Load(opened.MediaList(0)))
        ' The first measured level of the mixer is compared with 0.5 to three decimal places.
        Assert.Equal(0.5F, Levels(openedMixer.Mixer, 1000)(0), 3)
    End Sub

    <Fact>
    Public Sub AFailedSaveLeavesTheProjectEditedAndAFileWithoutAProjectOpensNothing()
        Dim project As New Project With {.Edited = True}
        MainProject.OpenedProject = project
        Dim folder = NewFolder()
        ' The "missing" subfolder is never created, so the save is expected to throw, and the
        ' project must still be marked as edited afterwards.
        Assert.ThrowsAny(Of Exception)(Sub() DalnoVia.ProjectManagement.SaveProjectToFile(Path.Combine(folder, "missing", "show.alb")))
        Assert.True(project.Edited)
        project.Edited = False
        Dim notes = Path.Combine(folder, "notes.txt")
        ' A text file that is not a saved project must not replace the current project, which the
        ' Assert.Same below checks.
        File.WriteAllText(notes, "Title=Notes")
        Answer("")
        DalnoVia.ProjectManagement.OpenProject(notes)
        ForgetDialogs()
        Assert.Same(project, MainProject.OpenedProject)
    End Sub

    <Fact>
    Public Sub AModificationMarksTheProjectEdited()
        MainProject.OpenedProject = New Project
        ' The event is added through Editor.ListAdd and not through Events.Add directly, and a
        ' fresh Project is expected to become Edited from that call.
        DalnoVia.Editor.Editor.ListAdd(MainProject.OpenedProject.StartEventList, MainProject.OpenedProject.StartEventList.Events, New Evt("New"))
        Assert.True(MainProject.OpenedProject.Edited)
    End Sub
End Class
