' Keeps the audio routing graph as a list of devices, each with connection points for its inputs
' and outputs, and turns that graph into sample providers. Build asks every device, in list order,
' to connect its inputs. A device doing so calls GetCSCForInChannel, which finds the device in the
' opened project's setup and returns either silence or a connector reading one channel of the
' source device's separated output. Only the first connection of an input is read.
Imports System.ComponentModel.Design
Imports DalnoVia.Setup.Audio.AudioSetup.Connection
Imports NAudio.Wave.SampleProviders

Namespace Setup.Audio
Public Class AudioSetup

    Public Property Devices As List(Of DeviceConnections) = New List(Of DeviceConnections)

    ''' <summary>
    ''' Replaces the whole layout, then rebuilds it: a device whose output count changed has a new
    ''' OutputCS, so everything downstream must connect again, not only the changed connections.
    ''' </summary>
    Public Sub Refresh(NewConnectionLayout As List(Of AudioSetup.DeviceConnections), ModificationsToApply As List(Of Connection))
        Devices = NewConnectionLayout
        Build()
    End Sub

    Public Sub Build()

        For Each Connections In Devices
            Connections.Device.ConnectInputs()
        Next

    End Sub

    Public Class DeviceConnections
        Public Property Device As AudioDevice
        Public Property Inputs As List(Of ConnectionPoint) = New List(Of ConnectionPoint)
        Public Property Outputs As List(Of ConnectionPoint) = New List(Of ConnectionPoint)
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Makes one connection point per output and per input, each pointing back to this entry;
        ''' the device's counts are read only once, here.
        ''' </summary>
        Public Sub New(Device As AudioDevice)
            Me.Device = Device
            For i = 0 To Device.AmountOfOutputs - 1
                Outputs.Add(New ConnectionPoint(Me))
            Next

            For i = 0 To Device.AmountOfInputs - 1
                Inputs.Add(New ConnectionPoint(Me))
            Next
        End Sub

    End Class

    Public Class ConnectionPoint
        Public Property Connections As List(Of Connection)
        Public Property Device As DeviceConnections

        Public Sub New(Device As DeviceConnections)
            Me.Device = Device
            Connections = New List(Of Connection)
        End Sub
        Public Sub New()
            Connections = New List(Of Connection)
        End Sub
    End Class

    Public Class Connection

        Public Property SourceOutput As ConnectionPoint
        Public Property DestinationInput As ConnectionPoint
        Public Status As ConnectionStatus

        Public Enum ConnectionStatus
            Disconnected
            Connected
        End Enum

        Public Sub New()

        End Sub

        Public Sub New(SourceOutput As ConnectionPoint, DestinationInput As ConnectionPoint)
            Me.SourceOutput = SourceOutput
            Me.DestinationInput = DestinationInput
        End Sub

    End Class

    ''' <summary>
    ''' Searches the opened project's setup, not this instance, comparing devices by reference;
    ''' returns Nothing when the device is not listed.
    ''' </summary>
    Public Shared Function GetConnectionsFor(Device As AudioDevice) As DeviceConnections
        For Each dc In MainProject.OpenedProject.AudioSetup.Devices
            If dc.Device Is Device Then Return dc
        Next

        Return Nothing
    End Function

    Public Shared Function GetCSCForInChannel(Receiver As AudioDevice, ChannelNumber As Integer) As NAudio.Wave.ISampleProvider
        Return GetCSCForInChannel(GetConnectionsFor(Receiver), ChannelNumber)
    End Function

    Public Shared Function GetCSCForInChannel(DeviceConnections As AudioSetup.DeviceConnections, ChannelNumber As Integer) As NAudio.Wave.ISampleProvider
        ' An unconnected input, or one of a device not in the opened project yet, is fed mono
        ' silence at the configured sample rate, so readers always get a provider.
        If DeviceConnections Is Nothing OrElse DeviceConnections.Inputs(ChannelNumber).Connections.Count = 0 Then
            'Silence
            Return New NAudio.Wave.SampleProviders.SilenceSampleProvider(NAudio.Wave.WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, 1)) 'Whenever in doubt, mono
        Else
            ' The source channel is the position of the source's output point in its device's
            ' Outputs list, so the second point, index 1, reads channel 1 of that device's
            ' OutputCS.
            Return New ChannelSeparatorConnector(DeviceConnections.Inputs(ChannelNumber).Connections(0).SourceOutput.Device.Device.OutputCS, DeviceConnections.Inputs(ChannelNumber).Connections(0).SourceOutput.Device.Outputs.IndexOf(DeviceConnections.Inputs(ChannelNumber).Connections(0).SourceOutput))
        End If

    End Function
End Class

End Namespace
