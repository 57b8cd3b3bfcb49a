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

    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
    End Sub
End Class
