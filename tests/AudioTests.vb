Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions
Imports NAudio.Wave

Public Class AudioTests
    ''' <summary>
    ''' Builds a mixer with the given number of inputs and runs ConnectInputs once, so the tests can
    ''' use mixer.Inputs straight away.
    ''' </summary>
    Private Function MixerWithStrips(Optional inputs As Integer = 2) As AudioMixer
        Dim mixer As New AudioMixer With {.AmountOfInputs = inputs}
        Setup(mixer)
        mixer.ConnectInputs()
        Return mixer
    End Function

    <Fact>
    Public Sub APlayAudioEventComesOutOfTheOutputPannedAsTheStripsSay()
        Dim folder = NewFolder()
        Dim player As New AudioPlayer With {.Name = "Player"}
        Dim mixer As New AudioMixer With {.Name = "Mixer", .AmountOfInputs = 2}
        Dim output As New AudioOutput With {.Name = "Output"}
        Dim layout = Setup(player, mixer, output)
        Connect(layout(0), 0, layout(1), 0)
        Connect(layout(0), 1, layout(1), 1)
        Connect(layout(1), 0, layout(2), 0)
        Connect(layout(1), 1, layout(2), 1)
        MainProject.OpenedProject.AudioSetup.Refresh(layout, New List(Of Setup.Audio.AudioSetup.Connection))
        mixer.Inputs(0).Volume = 1 : mixer.Inputs(0).Pan = 1
        mixer.Inputs(1).Volume = 1 : mixer.Inputs(1).Pan = 0
        MainProject.OpenedProject.AudioSetup.Refresh(layout, New List(Of Setup.Audio.AudioSetup.Connection))
        ' The output's panel chooses the device, as the audio setup window shows it.
        Dim panel As New AudioOutputUI(output)
        Dim host As New Form
        host.Controls.Add(panel)
        host.Show()
        Application.DoEvents()
        ' Index 0 of the second combo box is the first listed device. DirectSoundOut lists only
        ' one device, and it writes what it plays to the temp WAV copied below.
        AllControls(panel).OfType(Of ComboBox).ElementAt(1).SelectedIndex = 0
        host.Close()

        Dim ev As New Evt("Song", MainProject.OpenedProject.StartEventList)
        ' The two levels given to ConstantWav, 0.5 and 0.25, are the values the final asserts look
        ' for, each on the side its strip's Pan sends it to.
        Dim play As New PlayAudio With {.Parent = ev, .Device = player, .Media = New Media(ConstantWav(folder, 0.5, 0.25))}
        ev.Actions.Add(play)
        Assert.Equal(1000UL, play.Length)
        DalnoVia.Engine.Engine.Initialize()
        DalnoVia.Engine.Engine.Play(ev)
        ' 800 ms of playback gives the output time to write its real-time blocks of the sound
        ' before the file is copied.
        Threading.Thread.Sleep(800)
        output.DeviceIndex = -1

        Dim copy = Path.Combine(folder, "out.wav")
        File.Copy(Path.Combine(Path.GetTempPath(), "DirectSoundOut-standin.wav"), copy, True)
        Using reader As New AudioFileReader(copy)
            ' AudioFileReader yields 32-bit floats while Length counts bytes, so dividing by 4
            ' gives the sample count. Samples are interleaved, with left at 2f and right at 2f+1.
            Dim buffer(CInt(reader.Length / 4) - 1) As Single
            reader.Read(buffer, 0, buffer.Length)
            ' Only frames with sound are kept, and the middle one is checked, away from where
            ' playback starts and stops. The last argument of Assert.Equal compares to 3 decimals.
            Dim frames = Enumerable.Range(0, buffer.Length \ 2).Where(Function(f) buffer(2 * f) <> 0 Or buffer(2 * f + 1) <> 0).ToList
            Assert.NotEmpty(frames)
            ' The left strip goes right and the right strip left, so the levels swap on the way.
            Assert.Equal(0.25, buffer(2 * frames(frames.Count \ 2)), 3)
            Assert.Equal(0.5, buffer(2 * frames(frames.Count \ 2) + 1), 3)
        End Using
    End Sub

    <Fact>
    Public Sub AnEffectConnectedAfterTheMixerItFeedsPassesSoundAtTheFirstApply()
        Dim player As New AudioPlayer
        Dim mixer As New AudioMixer With {.AmountOfInputs = 2}
        Dim fx As New AudioFX
        Dim layout = Setup(player, mixer, fx)
        Connect(layout(0), 0, layout(2), 0)
        Connect(layout(0), 1, layout(2), 1)
        Connect(layout(2), 0, layout(1), 0)
        Connect(layout(2), 1, layout(1), 1)
        MainProject.OpenedProject.AudioSetup.Refresh(layout, New List(Of Setup.Audio.AudioSetup.Connection))
        mixer.Inputs(0).Volume = 1
        player.Play(player.Load(New Media(ConstantWav(NewFolder(), 0.5, 0.5))))
        ' A connector on channel 0 of the mixer's OutputCS reads what leaves the mixer, and its
        ' level must exceed 0.1 of the 0.5 played.
        Assert.True(Levels(New SampleProviders.ChannelSeparatorConnector(mixer.OutputCS, 0), 1000)(0) > 0.1)
    End Sub

    <Fact>
    Public Sub APlayedFileIsReportedAtItsEndAndPauseResumesIt()
        ' The fourth argument makes a short file, so reading 48000 samples below runs past its
        ' end. That must report the played instance exactly once.
        Dim file = ConstantWav(NewFolder(), 0.5, 0.5, 0.1)
        Dim player As New AudioPlayer
        Dim stopped As New List(Of AudioPlayer.MediaPlayingInstance)
        AddHandler player.PlaybackStopped, Sub(p, i) stopped.Add(i)
        Dim played = player.Load(New Media(file))
        player.Play(played)
        player.Pause()
        Assert.False(player.IsPlaying)
        ' Play with no argument resumes what Pause halted.
        player.Play()
        Assert.True(player.IsPlaying)
        Assert.Equal(0.5F, Levels(player.Meters, 1000)(0), 3)
        Levels(player.Meters, 48000)
        Assert.Same(played, stopped.Single)

        ' Stop at play keeps the instance it plays.
        player.Mode = AudioPlayer.AudioPlayerModes.SingleWithStopAtPlay
        Dim only = player.Load(New Media(file))
        player.Play(only)
        Levels(player.Meters, 48000)
        Assert.Same(only, stopped.Last)
    End Sub

    <Fact>
    Public Sub TheDeskKeepsItsGapsAndScrollsToTheLastStrip()
        Dim desk As New MixingDesk With {.Width = 600, .Height = 300}
        Dim host As New Form With {.Width = 700}
        host.Controls.Add(desk)
        host.Show()
        For i = 1 To 4
            desk.Add(New ChannelStrip)
        Next
        ' A slot is one strip's minimum width plus a 10-pixel gap.
        Dim slot = desk.ChannelList(0).MinimumSize.Width + 10
        ' Wide enough for the strips without their gaps, not with them.
        desk.Width = 4 * slot - 5
        Dim bar = desk.Controls.OfType(Of HScrollBar).Single
        desk.Width = 2 * slot
        ' Maximum - LargeChange + 1 is the furthest value a user can scroll to. Setting Value
        ' raises no Scroll event, so OnScroll is invoked by reflection to make the desk move its
        ' strips.
        bar.Value = bar.Maximum - bar.LargeChange + 1
        GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.EndScroll, bar.Value)})
        Assert.True(desk.ChannelList(3).Right <= desk.Width)
        desk.Add(New ChannelStrip)
        ' A strip added while scrolled lands one slot after the last one and stays above the
        ' scroll bar.
        Assert.Equal(desk.ChannelList(3).Left + slot, desk.ChannelList(4).Left)
        Assert.True(desk.ChannelList(4).Bottom <= bar.Top)
        ' Once all strips fit, the scroll offset is dropped and the first three strips sit back at
        ' 0, slot and 2 * slot.
        desk.Width = 6 * slot
        Assert.Equal({0, slot, 2 * slot}, desk.ChannelList.Take(3).Select(Function(s) s.Left))
        host.Close()
    End Sub

    <Fact>
    Public Sub TheMeterDrawsAtItsNewSize()
        Dim meter As New VuMeter With {.Width = 10, .Height = 200}
        meter.Values = New List(Of Single) From {0.5, 0.5}
        ' Nothing as the status is enough here. The test only checks that the image drawn after
        ' the resize has the new size.
        meter.RefreshLiveInterface(Nothing)
        meter.Size = New Size(20, 100)
        meter.Values = New List(Of Single) From {0.5, 0.5}
        meter.RefreshLiveInterface(Nothing)
        Assert.Equal(New Size(20, 100), meter.Image.Size)
    End Sub

    <Fact>
    Public Sub TheMixerPanelFollowsItsMixerThroughGroupingAndInputChanges()
        Dim player As New AudioPlayer With {.Name = "Player"}
        Dim mixer As New AudioMixer With {.Name = "Mixer", .AmountOfInputs = 2, .OutputsContour = 0.25}
        Dim layout = Setup(player, mixer)
        Connect(layout(0), 0, layout(1), 0)
        Connect(layout(0), 1, layout(1), 1)
        Dim panel As New AudioMixerUI(mixer)
        Dim host As New Form
        host.Controls.Add(panel)
        host.Show()
        Application.DoEvents()
        ' Rows are compared by Tag with mixer.Inputs, so each ListView row must carry the strip
        ' object itself, in the mixer's order.
        Dim rows = Function() panel.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Tag).ToList
        ' OutputsContour 0.25 shows in NumericUpDown4 as a Decimal.
        Assert.Equal(0.25D, panel.NumericUpDown4.Value)
        Press(panel, "Multichannel")
        ' After Button6, the player's two channels form a single strip named after the player, and
        ' the list must follow.
        panel.Button6.PerformClick()
        Assert.Equal("Player", mixer.Inputs.Single.Name)
        Assert.Equal(mixer.Inputs, rows())
        Answer("")
        panel.Button5.PerformClick()
        Assert.Equal(mixer.Inputs, rows())
        panel.NumericUpDown1.Value = 4
        Assert.Equal(4, panel.ComboBox1.Items.Count)
        ' An empty graph draws nothing, and draws again once it has a size.
        panel.PictureBox1.Dock = DockStyle.None
        panel.PictureBox1.Size = Size.Empty
        panel.DrawOutputContourIllustration()
        panel.PictureBox1.Size = New Size(200, 100)
        panel.DrawOutputContourIllustration()
        Assert.Equal(New Size(200, 100), panel.PictureBox1.Image.Size)
        host.Close()
    End Sub

    <Fact>
    Public Sub TheSetupWindowNamesDeletesAndReloadsTheBoxesItShows()
        MainProject.OpenedProject = New Project
        Dim window As New AudioSetupWindow
        window.Show()
        Application.DoEvents()
        ' ToolStripButton2 adds a player box, whose AudioPlayerUI is then the only one in the
        ' window. Renaming it in TextBox1 must rename its ListView row.
        window.ToolStripButton2.PerformClick()
        AllControls(window).OfType(Of AudioPlayerUI).Single.TextBox1.Text = "Drums"
        Assert.Equal("Drums", window.ListView1.Items.Cast(Of ListViewItem).Single.Text)
        ' The Delete key removes the box just added.
        Answer("")
        ' OnKeyDown is protected, so it is invoked by reflection to deliver Delete to the
        ' DeviceConnector as a keypress would.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(window.DeviceConnector1, {New KeyEventArgs(Keys.Delete)})
        Assert.Empty(window.DeviceConnector1.DisplayedObjects)
        ' Reloading shows the project's devices: none was applied.
        window.ToolStripButton3.PerformClick()
        window.ToolStripButton7.PerformClick()
        Assert.Empty(window.ListView1.Items)
        ' An empty diagram draws nothing, and draws again once it has a size.
        window.DeviceConnector1.Dock = DockStyle.None
        window.DeviceConnector1.Size = Size.Empty
        window.DeviceConnector1.Size = New Size(300, 200)
        Assert.Equal(New Size(300, 200), window.DeviceConnector1.Controls.OfType(Of PictureBox).Single.Image.Size)
        window.Close()
    End Sub

    <Fact>
    Public Sub PanFollowsTheBandsOfTheMainChannels()
        Dim mixer = MixerWithStrips()
        ' With the contour the mixer starts with, pan 0.25 keeps the first main channel at 1 and
        ' halves the second, and pan 0 silences the second. With OutputsContour 0, a centre pan of
        ' 0.5 gives 0.5 to each.
        mixer.Inputs(0).Pan = 0.25F
        Assert.Equal({1.0F, 0.5F}, mixer.Inputs(0).ChannelsVolumes(0))
        mixer.Inputs(0).Pan = 0
        Assert.Equal({1.0F, 0F}, mixer.Inputs(0).ChannelsVolumes(0))
        mixer.OutputsContour = 0
        mixer.Inputs(0).Pan = 0.5F
        Assert.Equal({0.5F, 0.5F}, mixer.Inputs(0).ChannelsVolumes(0))
    End Sub

    <Fact>
    Public Sub AStripKeepsItsSettingsWhenItIsConnectedAgain()
        Dim mixer = MixerWithStrips()
        With mixer.Inputs(0)
            ' Every setting of the strip must reach NamixInput after ConnectInputs rebuilds it.
            ' That includes the pan of 0.25, which appears as channel volumes {1, 0.5}.
            .Volume = 0.7F : .Mute = True : .ReversePolarity = True : .Pan = 0.25F
        End With
        mixer.ConnectInputs()
        With mixer.Inputs(0).NamixInput
            Assert.Equal(0.7F, .Volume)
            Assert.True(.Mute)
            Assert.True(.PolarityReverse)
            Assert.Equal({1.0F, 0.5F}, .ChannelVolumes(0))
        End With

        ' With one main channel the same strip ends up with a single volume of 1.
        mixer.AmountOfMainChannels = 1
        mixer.ConnectInputs()
        Assert.Equal(1.0F, mixer.Inputs(0).ChannelsVolumes(0)(0))
    End Sub

    <Fact>
    Public Sub AStripsControlsSetItsMixerInput()
        Dim mixer = MixerWithStrips()
        Dim strip As New ChannelStrip With {.Mixer = mixer, .Input = mixer.Inputs(0)}
        Dim host As New Form
        host.Controls.Add(strip)
        host.Show()
        ' The asserts show the strip's check boxes in order as mute, solo and reverse polarity,
        ' and the first TrackBar as the pan.
        Dim boxes = AllControls(strip).OfType(Of CheckBox).ToList
        boxes(0).Checked = True
        boxes(1).Checked = True
        boxes(2).Checked = True
        AllControls(strip).OfType(Of TrackBar).First.Value = 0
        Assert.True(mixer.Inputs(0).Mute)
        Assert.Same(mixer.Inputs(0), mixer.Solo)
        Assert.True(mixer.Inputs(0).ReversePolarity)
        Assert.Equal(0, mixer.Inputs(0).Pan)
        ' Unchecking the solo box must clear the mixer's Solo.
        boxes(1).Checked = False
        Assert.Null(mixer.Solo)
        host.Close()
    End Sub

    <Fact>
    Public Sub SoloPicksOneStripAndNothingReleasesIt()
        Dim mixer = MixerWithStrips()
        mixer.Solo = mixer.Inputs(1)
        Assert.Same(mixer.Inputs(1), mixer.Solo)
        mixer.Solo = Nothing
        Assert.Null(mixer.Solo)
    End Sub

    <Fact>
    Public Sub MergedInputsExpandBackToTheirOwnChannels()
        Dim mixer = MixerWithStrips(3)
        ' Merging inputs 0 and 1 of three leaves two strips, the merged one spanning inputs 0 to 1
        ' with two channels.
        Dim merged = mixer.MergeInputs(0, 1)
        Assert.Equal(2, mixer.Inputs.Count)
        Assert.Equal(2, merged.Channels)
        Assert.Equal({0, 1}, {merged.InputStart, merged.InputEnd})

        ' Expanding it and reconnecting restores three one-input strips, starting at 0, 1 and 2,
        ' with their default names.
        mixer.ExpandInput(mixer.Inputs(0))
        mixer.ConnectInputs()
        Assert.Equal({0, 1, 2}, mixer.Inputs.Select(Function(i) i.InputStart))
        Assert.Equal({"Input 1", "Input 2", "Input 3"}, mixer.Inputs.Select(Function(i) i.Name))
    End Sub

    <Fact>
    Public Sub ApplyAfterAnOutputCountChangeConnectsTheNewOutputs()
        Dim folder = NewFolder()
        Dim player As New AudioPlayer
        Dim mixer As New AudioMixer With {.AmountOfInputs = 1}
        Dim layout = Setup(player, mixer)
        Connect(layout(0), 0, layout(1), 0)
        ' Build runs with the player's first output count. After AmountOfOutputs is set to 1 and
        ' Reset, the Refresh must connect output 0 anew, and a level of 0.5 at the mixer shows it
        ' did.
        MainProject.OpenedProject.AudioSetup.Build()
        player.AmountOfOutputs = 1
        player.Reset()
        MainProject.OpenedProject.AudioSetup.Refresh(layout, New List(Of Setup.Audio.AudioSetup.Connection))
        mixer.Inputs(0).Volume = 1

        player.Play(player.Load(New Media(ConstantWav(folder, 0.5, 0.5))))
        Assert.Equal(0.5F, Levels(mixer.Mixer, 1000)(0), 3)
    End Sub
End Class
