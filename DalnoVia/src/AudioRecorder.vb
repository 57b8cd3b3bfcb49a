' Presents a recording device to the audio setup through the AudioDevice contract, declaring two
' inputs and no outputs by default.
Imports DalnoVia.Utility.Utils
Imports DalnoVia.Setup.Audio
Imports NAudio.Wave.SampleProviders

Public Class AudioRecorder
    Implements AudioDevice

    Public Property AmountOfOutputs As Integer = 0 Implements AudioDevice.AmountOfOutputs
    Public Property AmountOfInputs As Integer = 2 Implements AudioDevice.AmountOfInputs
    Property Name As String Implements Device.Name
    Public Property OutputCS As ChannelSeparator Implements AudioDevice.OutputCS

    Property ConnectionsInstance As AudioSetup.DeviceConnections Implements AudioDevice.ConnectionsInstance

    ''' <summary>
    ''' The body is empty, so calling it changes no state and connects nothing.
    ''' </summary>
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs

    End Sub

End Class
