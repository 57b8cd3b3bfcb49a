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

    ''' <summary>
    ''' No effect is defined, so the inputs pass through, input i to output i.
    ''' </summary>
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
        Dim Sources As New List(Of NAudio.Wave.ISampleProvider)
        For i = 0 To AmountOfInputs - 1
            Sources.Add(Setup.Audio.AudioSetup.GetCSCForInChannel(Me, i))
        Next
        OutputCS = New ChannelSeparator(New MultiplexingSampleProvider(Sources, AmountOfOutputs))
    End Sub
End Class
