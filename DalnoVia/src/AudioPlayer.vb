' Plays media files into a float mixer, followed by volume and metering stages, and exposes the
' result through the ChannelSeparator in OutputCS. Load opens a file, optionally trims it to a
' start and stop window in milliseconds, resamples it to the mixer format and returns a
' MediaPlayingInstance. The caller passes that instance to Play and Stop. MediaPlayingInstances
' tracks the live instances, and Mode decides whether earlier ones are dropped at load or at play.
' When the mixer reports that an input ended, OnStop matches it by resampler reference, marks it
' Played, removes it and raises PlaybackStopped.
Imports System.Threading.Thread
Imports System.Timers
Imports NAudio
Imports NAudio.Wasapi
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders
Public Class AudioPlayer
    Implements AudioDevice

    Public Property OutputCS As ChannelSeparator Implements AudioDevice.OutputCS
    Public Property Name As String Implements Device.Name
    Public Property ConnectionsInstance As Setup.Audio.AudioSetup.DeviceConnections Implements AudioDevice.ConnectionsInstance
    Public Property AmountOfOutputs As Integer Implements AudioDevice.AmountOfOutputs
    Public Property AmountOfInputs As Integer Implements AudioDevice.AmountOfInputs
    Public Property ShowOnMainDesk As Boolean
    ''' <summary>
    ''' Instances loaded and not yet stopped or finished. OnStop, Pause, Play() and SetPos look them
    ''' up here.
    ''' </summary>
    Private MediaPlayingInstances As New List(Of MediaPlayingInstance)
    Private Mixer As MixingSampleProvider
    Public Meters As MeteringSampleProvider
    Private VolumeAdjuster As VolumeSampleProvider
    ''' <summary>
    ''' Every resampler converts to this format, with AmountOfOutputs channels (2 after
    ''' construction).
    ''' </summary>
    Private WaveFormat As WaveFormat
    Public Property Mode As AudioPlayerModes
    Public Enum AudioPlayerModes
        MultiInstance
        SingleWithStopAtPlay
        SingleWithStopAtLoad
    End Enum


    ''' <summary>
    ''' Raised from OnStop, which runs inside the mixer's read when an input has run out of samples.
    ''' </summary>
    Public Event PlaybackStopped(ByVal AudioPlayer As AudioPlayer, ByVal MediaPlayingInstance As MediaPlayingInstance)
    Public Class MediaPlayingInstance
        Public AFR As AudioFileReader
        ' What the mixer is given and reports back: the resampler read as samples.
        Public Resampler As ISampleProvider
        Public Media As Media
        Public Status As MediaPlayingInstanceStatus = MediaPlayingInstanceStatus.Unset
        Public Enum MediaPlayingInstanceStatus
            Unset = -1
            MediaError = 0
            Ready = 1
            Playing = 2
            Paused = 3
            Played = 4
        End Enum
    End Class
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
    End Sub
    Public ReadOnly Property IsPlaying As Boolean
        Get
            If Mixer Is Nothing Then Return False
            ' Counts only providers currently in the mixer, so paused instances, which Pause
            ' removes, don't count as playing.
            Return Mixer.MixerInputs.Count > 0
        End Get
    End Property
    Private vol As Single = 1
    Public Property Volume As Double
        Set(value As Double)
            vol = value
            ' VolumeAdjuster exists from construction on, because New calls Reset.
            VolumeAdjuster.Volume = value
        End Set
        Get
            Return vol
        End Get
    End Property
    Public Sub New()
        AmountOfOutputs = 2
        AmountOfInputs = 0
        ShowOnMainDesk = False
        Mode = AudioPlayerModes.MultiInstance
        Reset()
    End Sub
    Public Sub Reset()
        ' Reset replaces every stage and OutputCS. Instances fed to the old mixer are not moved to
        ' the new one.
        WaveFormat = WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, AmountOfOutputs)
        Mixer = New MixingSampleProvider(WaveFormat) With {.ReadFully = True}
        VolumeAdjuster = New VolumeSampleProvider(Mixer)
        Meters = New MeteringSampleProvider(VolumeAdjuster)
        AddHandler Meters.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
        ' The mixer raises this when a provider returns fewer samples than asked, which is how a
        ' finished file reaches OnStop.
        AddHandler Mixer.MixerInputEnded, AddressOf OnStop
        OutputCS = New ChannelSeparator(Meters)
    End Sub
    Private Sub OnStop(ByVal sender As Object, e As SampleProviderEventArgs)
        For Each mpi As MediaPlayingInstance In MediaPlayingInstances
            ' The mixer reports the very object it was given, which is mpi.Resampler, so reference
            ' equality identifies the instance.
            If e.SampleProvider Is mpi.Resampler Then
                mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Played
                ' The loop is left right after Remove, because a For Each can't go on over a list
                ' that was just changed.
                MediaPlayingInstances.Remove(mpi)
                RaiseEvent PlaybackStopped(Me, mpi)
                Exit Sub
            End If
        Next
    End Sub
    Public Function Load(ByVal media As Media, Optional StartPos As Long = 0, Optional StopPos As Long = 0) As MediaPlayingInstance
        ' In this mode every earlier instance is cleared from the mixer and the list before the
        ' new file opens.
        If Mode = AudioPlayerModes.SingleWithStopAtLoad Then StopAll()
        Dim tAFR As New AudioFileReader(media.FilePath) With {.CurrentTime = TimeSpan.FromMilliseconds(StartPos)}
        ' A stop position after the start plays the file up to it (in ms); otherwise to its end.
        Dim tSource As IWaveProvider = If(StopPos > StartPos, New OffsetSampleProvider(tAFR) With {.Take = TimeSpan.FromMilliseconds(StopPos - StartPos)}.ToWaveProvider, tAFR)
        ' Converts the source's sample rate and channel count to the mixer's WaveFormat, so any
        ' file can go into the same mixer.
        Dim tResampler As New MediaFoundationResampler(tSource, WaveFormat)
        Dim mpi As New MediaPlayingInstance With {.AFR = tAFR, .Media = media, .Resampler = tResampler.ToSampleProvider}
        ' Status comes from the media's online flag alone. The reader and resampler have already
        ' been created either way.
        If media.Status = Media.MediaStatus.Online Then
            mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Ready
        Else
            mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.MediaError
        End If
        MediaPlayingInstances.Add(mpi)
        Return mpi
    End Function
    Public Sub Play(ByVal MediaPlayingInstance As MediaPlayingInstance)
        If Mode = AudioPlayerModes.SingleWithStopAtPlay Then
            StopAll()
            ' The instance played stays listed, so pause, seek, stop and its end still find it.
            MediaPlayingInstances.Add(MediaPlayingInstance)
        End If
        MediaPlayingInstance.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Playing
        Mixer.AddMixerInput(MediaPlayingInstance.Resampler)
    End Sub
    Public Sub Play()
        For Each mpi As MediaPlayingInstance In MediaPlayingInstances
            ' Only Paused instances not already in the mixer are re-added. Their status stays
            ' Paused, so SetPos skips them until Play(instance) sets Playing.
            If mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Paused And Not Mixer.MixerInputs.Contains(mpi.Resampler) Then
                Mixer.AddMixerInput(mpi.Resampler)
            End If
        Next
    End Sub
    Public Sub Pause()
        ' Only instances that are feeding the mixer right now are marked Paused, so Play() brings
        ' back just those. A copy is walked, since the audio thread removes inputs that end.
        For Each inp As ISampleProvider In Mixer.MixerInputs.ToArray
            For Each mpi As MediaPlayingInstance In MediaPlayingInstances
                If mpi.Resampler Is inp Then
                    mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Paused
                    Exit For
                End If
            Next
        Next
        Mixer.RemoveAllMixerInputs()
    End Sub
    ''' <summary>
    ''' Unlike a natural end, stopping this way raises no PlaybackStopped.
    ''' </summary>
    Public Sub [Stop](ByVal MediaPlayingInstance As MediaPlayingInstance)
        Mixer.RemoveMixerInput(MediaPlayingInstance.Resampler)
        MediaPlayingInstance.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Played
        MediaPlayingInstances.Remove(MediaPlayingInstance)
    End Sub
    ''' <summary>
    ''' Clears without changing any instance's status or raising PlaybackStopped.
    ''' </summary>
    Public Sub StopAll()
        Mixer.RemoveAllMixerInputs()
        MediaPlayingInstances.Clear()
    End Sub
    Public Sub SetPos(ByVal position As Long)
        For Each mpi As MediaPlayingInstance In MediaPlayingInstances
            If mpi.Status = MediaPlayingInstance.MediaPlayingInstanceStatus.Playing Then
                ' Only instances marked Playing move, to position milliseconds.
                mpi.AFR.CurrentTime = TimeSpan.FromMilliseconds(position)
            End If
        Next
    End Sub
End Class
