' Stand-in for the sample providers of the modified NAudio that the audio code was written against
' (namespace NAudio.Wave.SampleProviders): NAudio 1.10.0 lacks these classes, or lacks members the
' code reads. Where NAudio itself does the work (metering, multiplexing), it is handed on to NAudio's
' own class, which the same-named source type hides from plain lookup.
Imports NAudio.Wave

Namespace Global.NAudio.Wave.SampleProviders

    Friend Module NAudioOwn
        ''' <summary>Makes an instance of NAudio's own class of that name in NAudio.Wave.SampleProviders.</summary>
        Function Create(name As String, ParamArray args() As Object) As ISampleProvider
            Return Activator.CreateInstance(GetType(ISampleProvider).Assembly.GetType("NAudio.Wave.SampleProviders." & name, True), args)
        End Function
    End Module

    ''' <summary>Mixes inputs of any channel count into outputs channels, with a gain per input channel and output.</summary>
    Public Class MultiChannelMixerSampleProvider
        Implements ISampleProvider

        Public Class Input
            Public source As ISampleProvider
            Public ChannelVolumes As New List(Of Single())
            Public Mute As Boolean
            Public Volume As Single = 1
            Public PolarityReverse As Boolean
        End Class

        Private ReadOnly Inputs As New List(Of Input)
        Private ReadOnly Outputs As Integer
        Private ReadOnly Format As WaveFormat
        Private SourceBuffer As Single() = {}
        Public Property Solo As Input

        Public Sub New(format As WaveFormat, outputs As Integer)
            Me.Outputs = outputs
            Me.Format = WaveFormat.CreateIeeeFloatWaveFormat(format.SampleRate, outputs)
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Format
            End Get
        End Property

        Public ReadOnly Property MixerInputs As List(Of Input)
            Get
                SyncLock Inputs
                    Return Inputs.ToList
                End SyncLock
            End Get
        End Property

        Public Sub AddMixerInput(source As ISampleProvider)
            Dim NewInput As New Input With {.source = source}
            For c = 1 To source.WaveFormat.Channels
                NewInput.ChannelVolumes.Add(New Single(Outputs - 1) {})
            Next
            SyncLock Inputs
                Inputs.Add(NewInput)
            End SyncLock
        End Sub

        ''' <summary>Removes an Input, or the Input whose source this is.</summary>
        Public Sub RemoveMixerInput(x As Object)
            SyncLock Inputs
                Inputs.RemoveAll(Function(i) i Is x OrElse i.source Is x)
                If Solo IsNot Nothing AndAlso Not Inputs.Contains(Solo) Then Solo = Nothing
            End SyncLock
        End Sub

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            Array.Clear(buffer, offset, count)
            Dim frames = count \ Outputs
            For Each inp In MixerInputs
                Dim channels = inp.source.WaveFormat.Channels
                If SourceBuffer.Length < frames * channels Then SourceBuffer = New Single(frames * channels - 1) {}
                Dim got = inp.source.Read(SourceBuffer, 0, frames * channels)
                Dim soloed = Solo
                If inp.Mute OrElse (soloed IsNot Nothing AndAlso soloed IsNot inp) Then Continue For
                Dim gain = If(inp.PolarityReverse, -inp.Volume, inp.Volume)
                For f = 0 To got \ channels - 1
                    For c = 0 To channels - 1
                        Dim sample = SourceBuffer(f * channels + c) * gain
                        Dim volumes = inp.ChannelVolumes(c)
                        For o = 0 To Outputs - 1
                            buffer(offset + f * Outputs + o) += sample * volumes(o)
                        Next
                    Next
                Next
            Next
            Return count
        End Function
    End Class

    ''' <summary>Fans one interleaved stream out to mono connectors, one channel each.</summary>
    Public Class ChannelSeparator
        Private ReadOnly Source As ISampleProvider
        Private ReadOnly Connectors As New List(Of ChannelSeparatorConnector)
        Private Reading As Boolean
        Private Buffer As Single() = {}

        Public Sub New(source As ISampleProvider)
            Me.Source = source
        End Sub

        Friend ReadOnly Property SampleRate As Integer
            Get
                Return Source.WaveFormat.SampleRate
            End Get
        End Property

        Friend Sub Attach(connector As ChannelSeparatorConnector)
            SyncLock Me
                Connectors.Add(connector)
            End SyncLock
        End Sub

        Friend Sub Detach(connector As ChannelSeparatorConnector)
            SyncLock Me
                Connectors.Remove(connector)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Reads frames from the source and queues each channel to every connector. A read that
        ''' loops back here, or one by a detached connector, gets nothing.
        ''' </summary>
        Friend Function Pump(requester As ChannelSeparatorConnector, frames As Integer) As Boolean
            If Reading OrElse Not Connectors.Contains(requester) Then Return False
            Reading = True
            Try
                Dim channels = Source.WaveFormat.Channels
                If Buffer.Length < frames * channels Then Buffer = New Single(frames * channels - 1) {}
                Dim got = Source.Read(Buffer, 0, frames * channels) \ channels
                For Each c In Connectors
                    For f = 0 To got - 1
                        c.Queue.Enqueue(If(c.Channel < channels, Buffer(f * channels + c.Channel), 0))
                    Next
                    ' A connector that stops reading keeps two seconds at most.
                    Do While c.Queue.Count > SampleRate * 2
                        c.Queue.Dequeue()
                    Loop
                Next
                Return got > 0
            Finally
                Reading = False
            End Try
        End Function
    End Class

    ''' <summary>One channel of a ChannelSeparator, as a mono stream. On Nothing it reads silence.</summary>
    Public Class ChannelSeparatorConnector
        Implements ISampleProvider, IDisposable

        Private ReadOnly Separator As ChannelSeparator
        Friend ReadOnly Channel As Integer
        Friend ReadOnly Queue As New Queue(Of Single)
        Private ReadOnly Format As WaveFormat

        Public Sub New(separator As ChannelSeparator, channel As Integer)
            Me.Separator = separator
            Me.Channel = channel
            Format = WaveFormat.CreateIeeeFloatWaveFormat(If(separator Is Nothing, Global.DalnoVia.My.MySettings.Default.AudioSampleRate, separator.SampleRate), 1)
            If separator IsNot Nothing Then separator.Attach(Me)
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Format
            End Get
        End Property

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            Array.Clear(buffer, offset, count)
            If Separator Is Nothing Then Return count
            SyncLock Separator
                Do While Queue.Count < count
                    If Not Separator.Pump(Me, count - Queue.Count) Then Exit Do
                Loop
                Dim n = Math.Min(count, Queue.Count)
                For i = 0 To n - 1
                    buffer(offset + i) = Queue.Dequeue()
                Next
            End SyncLock
            Return count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Separator IsNot Nothing Then Separator.Detach(Me)
        End Sub
    End Class

    ''' <summary>Silence that never ends.</summary>
    Public Class SilenceSampleProvider
        Implements ISampleProvider

        Private ReadOnly Format As WaveFormat

        Public Sub New(format As WaveFormat)
            Me.Format = format
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Format
            End Get
        End Property

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            Array.Clear(buffer, offset, count)
            Return count
        End Function
    End Class

    ''' <summary>NAudio's metering, with the wrapped source as Input and the meter itself as the event's sender.</summary>
    Public Class MeteringSampleProvider
        Implements ISampleProvider

        Private ReadOnly Own As ISampleProvider
        Public ReadOnly Property Input As ISampleProvider
        Public Event StreamVolume(sender As MeteringSampleProvider, e As StreamVolumeEventArgs)

        Public Sub New(source As ISampleProvider)
            Input = source
            ' NAudio's MeteringSampleProvider keeps its default SamplesPerNotification, a tenth of
            ' the source's sample rate, and this wrapper offers no way to change it.
            Own = Create("MeteringSampleProvider", source)
            Own.GetType.GetEvent("StreamVolume").AddEventHandler(Own, New EventHandler(Of StreamVolumeEventArgs)(AddressOf Report))
        End Sub

        Private Sub Report(sender As Object, e As StreamVolumeEventArgs)
            RaiseEvent StreamVolume(Me, e)
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Input.WaveFormat
            End Get
        End Property

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            Return Own.Read(buffer, offset, count)
        End Function
    End Class

    ''' <summary>NAudio's multiplexer, keeping the inputs it was given.</summary>
    Public Class MultiplexingSampleProvider
        Implements ISampleProvider

        Private ReadOnly Own As ISampleProvider
        Public ReadOnly Property MultiplexerInputs As List(Of ISampleProvider)

        Public Sub New(inputs As IEnumerable(Of ISampleProvider), outputs As Integer)
            MultiplexerInputs = inputs.ToList
            Own = Create("MultiplexingSampleProvider", MultiplexerInputs, outputs)
        End Sub

        Public Sub ConnectInputToOutput(inputChannel As Integer, outputChannel As Integer)
            Own.GetType.GetMethod("ConnectInputToOutput").Invoke(Own, {inputChannel, outputChannel})
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Own.WaveFormat
            End Get
        End Property

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            Return Own.Read(buffer, offset, count)
        End Function
    End Class

    ''' <summary>One source for successive players: only the newest connector reads it, older ones read silence.</summary>
    Public Class MultiOutput
        Friend ReadOnly Source As ISampleProvider
        Friend Newest As MultiOutputConnector

        Public Sub New(source As ISampleProvider)
            Me.Source = source
        End Sub
    End Class

    Public Class MultiOutputConnector
        Implements ISampleProvider

        Private ReadOnly Output As MultiOutput

        Public Sub New(output As MultiOutput)
            Me.Output = output
            output.Newest = Me
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
            Get
                Return Output.Source.WaveFormat
            End Get
        End Property

        Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
            If Output.Newest IsNot Me Then
                Array.Clear(buffer, offset, count)
                Return count
            End If
            Return Output.Source.Read(buffer, offset, count)
        End Function
    End Class

End Namespace
