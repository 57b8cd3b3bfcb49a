' Stand-in for NAudio's MediaFoundationResampler (Windows Media Foundation, mfplat.dll, is not
' here): maps the channels to the target format and hands the sample-rate change to NAudio's
' WdlResamplingSampleProvider. Like the real one it is an IWaveProvider of IEEE float.
Imports NAudio.Wave.SampleProviders

Namespace Global.NAudio.Wave

    Public Class MediaFoundationResampler
        Implements IWaveProvider

        Private ReadOnly Source As ISampleProvider
        Private ReadOnly Resampled As IWaveProvider
        Private ReadOnly Format As WaveFormat
        Private Buffer As Single() = {}

        Public Sub New(source As IWaveProvider, format As WaveFormat)
            Me.Source = If(TryCast(source, ISampleProvider), source.ToSampleProvider())
            ' Only the rate and channel count of the requested format are kept, so the output here
            ' is always IEEE float. NAudio's MediaFoundationResampler delivers the requested
            ' encoding, such as 16-bit PCM.
            Me.Format = WaveFormat.CreateIeeeFloatWaveFormat(format.SampleRate, format.Channels)
            Dim mapped As ISampleProvider = New ChannelMap(Me)
            Resampled = New SampleToWaveProvider(If(Me.Source.WaveFormat.SampleRate = format.SampleRate, mapped, New WdlResamplingSampleProvider(mapped, format.SampleRate)))
        End Sub

        Public ReadOnly Property WaveFormat As WaveFormat Implements IWaveProvider.WaveFormat
            Get
                Return Format
            End Get
        End Property

        Public Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer Implements IWaveProvider.Read
            Return Resampled.Read(buffer, offset, count)
        End Function

        ''' <summary>Mono to every channel, several to mono by average, else channel i to i (missing ones silent).</summary>
        Private Class ChannelMap
            Implements ISampleProvider

            Private ReadOnly Owner As MediaFoundationResampler

            Public Sub New(owner As MediaFoundationResampler)
                Me.Owner = owner
            End Sub

            Public ReadOnly Property WaveFormat As WaveFormat Implements ISampleProvider.WaveFormat
                Get
                    Return WaveFormat.CreateIeeeFloatWaveFormat(Owner.Source.WaveFormat.SampleRate, Owner.Format.Channels)
                End Get
            End Property

            Public Function Read(buffer() As Single, offset As Integer, count As Integer) As Integer Implements ISampleProvider.Read
                Dim inChannels = Owner.Source.WaveFormat.Channels, outChannels = Owner.Format.Channels
                Dim frames = count \ outChannels
                If Owner.Buffer.Length < frames * inChannels Then Owner.Buffer = New Single(frames * inChannels - 1) {}
                Dim got = Owner.Source.Read(Owner.Buffer, 0, frames * inChannels) \ inChannels
                For f = 0 To got - 1
                    For o = 0 To outChannels - 1
                        Dim sample As Single = 0
                        If inChannels = 1 Then
                            sample = Owner.Buffer(f)
                        ElseIf outChannels = 1 Then
                            For i = 0 To inChannels - 1
                                sample += Owner.Buffer(f * inChannels + i) / inChannels
                            Next
                        ElseIf o < inChannels Then
                            sample = Owner.Buffer(f * inChannels + o)
                        End If
                        buffer(offset + f * outChannels + o) = sample
                    Next
                Next
                Return got * outChannels
            End Function
        End Class
    End Class

End Namespace
