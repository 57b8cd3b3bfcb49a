Imports DalnoVia.Setup.Audio.AudioSetup
Imports NAudio.Wave.SampleProviders

''' <summary>
''' Effect device with two inputs and two outputs by default. These counts decide how many
''' connection points DeviceConnections creates for it.
''' </summary>
Public Class AudioFX
    Implements AudioDevice


    Public Property AmountOfOutputs As Integer = 2 Implements AudioDevice.AmountOfOutputs
    Public Property AmountOfInputs As Integer = 2 Implements AudioDevice.AmountOfInputs

    Public Property Name As String Implements AudioDevice.Name
    Public Property OutputCS As ChannelSeparator Implements AudioDevice.OutputCS
    Public Property ConnectionsInstance As DeviceConnections Implements AudioDevice.ConnectionsInstance

    ''' <summary>One mono feed per input. The output reads them from creation, as a mixer's does, so
    ''' devices connected to it before or after it read the same output.</summary>
    Private ReadOnly Feeds As New List(Of MixingSampleProvider)

    Public Sub New()
        For i = 0 To AmountOfInputs - 1
            Feeds.Add(New MixingSampleProvider(NAudio.Wave.WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, 1)) With {.ReadFully = True})
        Next
        OutputCS = New ChannelSeparator(New MultiplexingSampleProvider(Feeds, AmountOfOutputs))
    End Sub

    ''' <summary>
    ''' No effect is defined, so the inputs pass through, input i to output i. Only what feeds each
    ''' input changes; the connectors read before are let go.
    ''' </summary>
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
        For i = 0 To AmountOfInputs - 1
            For Each connector In Feeds(i).MixerInputs.OfType(Of ChannelSeparatorConnector).ToList
                connector.Dispose()
            Next
            Feeds(i).RemoveAllMixerInputs()
            Feeds(i).AddMixerInput(Setup.Audio.AudioSetup.GetCSCForInChannel(Me, i))
        Next
    End Sub
End Class
