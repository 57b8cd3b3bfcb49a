' Stands in for a source with one output and no inputs. Its output separator wraps endless silence
' and ConnectInputs does nothing, so any device wired to it reads silent samples.
Imports DalnoVia.Setup.Audio.AudioSetup
Imports NAudio.Wave.SampleProviders

Public Class AudioInput
    Implements AudioDevice

    Public Property AmountOfOutputs As Integer = 1 Implements AudioDevice.AmountOfOutputs
    Public Property AmountOfInputs As Integer = 0 Implements AudioDevice.AmountOfInputs
    Public Property Name As String Implements AudioDevice.Name
    Public Property OutputCS As ChannelSeparator Implements AudioDevice.OutputCS
    Public Property ConnectionsInstance As DeviceConnections Implements AudioDevice.ConnectionsInstance

    ''' <summary>
    ''' A sound-card input is not here, so its output reads silence.
    ''' </summary>
    Public Sub New()
        ' Property initializers run before this body, so AmountOfOutputs is 1 here and the silence
        ' is one channel at the configured rate.
        OutputCS = New ChannelSeparator(New SilenceSampleProvider(NAudio.Wave.WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, AmountOfOutputs)))
    End Sub

    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
        'nothing to do
    End Sub
End Class
