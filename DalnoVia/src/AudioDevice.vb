Imports DalnoVia.Setup.Audio.AudioSetup
Imports NAudio.Wave.SampleProviders

''' <summary>
''' Every audio device is also a Device, so it must provide Name too.
''' </summary>
Public Interface AudioDevice
    Inherits Device ' We inherit all the properties of the device.
    Property OutputCS As ChannelSeparator
    Property ConnectionsInstance As DeviceConnections
    Sub ConnectInputs()
    Property AmountOfInputs As Integer
    Property AmountOfOutputs As Integer
End Interface
