' Stand-in for the sound card (NAudio's DirectSoundOut needs Windows' DirectSound): it lists one
' device, pulls its provider at real-time pace in latency-sized blocks on a background thread and
' writes what it plays to a WAV file in the temp folder, so a run can check what would be heard.
Imports System.IO
Imports System.Threading

Namespace Global.NAudio.Wave

    Public Class DirectSoundOut
        Implements IWavePlayer

        Public Shared ReadOnly Property FilePath As String = Path.Combine(Path.GetTempPath(), "DirectSoundOut-standin.wav")

        Public Shared ReadOnly Property Devices As New List(Of DirectSoundDeviceInfo) From {
            New DirectSoundDeviceInfo With {.Guid = Guid.Empty, .Description = "Stand-in: writes to " & FilePath}}

        Private ReadOnly Latency As Integer
        Private Source As IWaveProvider
        Private Writer As WaveFileWriter
        Private Worker As Thread
        Private State As PlaybackState = PlaybackState.Stopped

        ''' <summary>
        ''' The device Guid is ignored in this stub, whereas NAudio's DirectSoundOut plays on the
        ''' device it names.
        ''' </summary>
        Public Sub New(device As Guid, latency As Integer)
            Me.Latency = Math.Max(latency, 1)
        End Sub

        Public Event PlaybackStopped As EventHandler(Of StoppedEventArgs) Implements IWavePlayer.PlaybackStopped
        ''' <summary>
        ''' Volume is stored but never applied to the written samples in this stub. NAudio's
        ''' DirectSoundOut throws when Volume is set to anything but 1.
        ''' </summary>
        Public Property Volume As Single = 1 Implements IWavePlayer.Volume

        Public ReadOnly Property PlaybackState As PlaybackState Implements IWavePlayer.PlaybackState
            Get
                Return State
            End Get
        End Property

        ''' <summary>May be called while playing: the new source replaces the old one.</summary>
        Public Sub Init(waveProvider As IWaveProvider) Implements IWavePlayer.Init
            SyncLock Me
                If Writer Is Nothing OrElse Not Writer.WaveFormat.Equals(waveProvider.WaveFormat) Then
                    If Writer IsNot Nothing Then Writer.Dispose()
                    Writer = New WaveFileWriter(FilePath, waveProvider.WaveFormat)
                End If
                Source = waveProvider
            End SyncLock
        End Sub

        Public Sub Play() Implements IWavePlayer.Play
            State = PlaybackState.Playing
            If Worker IsNot Nothing Then Exit Sub
            Worker = New Thread(AddressOf Run) With {.IsBackground = True}
            Worker.Start()
        End Sub

        Private Sub Run()
            Dim clock = Stopwatch.StartNew
            Dim played As Long = 0
            Do While State <> PlaybackState.Stopped
                If State = PlaybackState.Playing Then
                    SyncLock Me
                        Dim frames = Source.WaveFormat.SampleRate * Latency \ 1000
                        Dim block(frames * Source.WaveFormat.BlockAlign - 1) As Byte
                        Dim got = Source.Read(block, 0, block.Length)
                        Writer.Write(block, 0, got)
                        Writer.Flush()
                    End SyncLock
                End If
                played += Latency
                Dim wait = played - clock.ElapsedMilliseconds
                If wait > 0 Then Thread.Sleep(CInt(wait))
            Loop
        End Sub

        Public Sub Pause() Implements IWavePlayer.Pause
            State = PlaybackState.Paused
        End Sub

        Public Sub [Stop]() Implements IWavePlayer.Stop
            State = PlaybackState.Stopped
            If Worker IsNot Nothing Then Worker.Join()
            Worker = Nothing
            RaiseEvent PlaybackStopped(Me, New StoppedEventArgs())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If State <> PlaybackState.Stopped Then [Stop]()
            SyncLock Me
                If Writer IsNot Nothing Then Writer.Dispose()
                Writer = Nothing
            End SyncLock
        End Sub
    End Class

End Namespace
