' Drives one hardware output through NAudio. Setting DeviceIndex opens a player for the chosen
' backend (DirectSound, ASIO, WaveOut or WASAPI). Init then builds a float chain of mixer, volume,
' metering and MultiOutput, sized to AmountOfInputs, and starts playback through a
' MultiOutputConnector. ConnectInputs later fills the mixer with one multiplexed provider that
' gathers a channel source for each input. AudioMode and Latency have to be set before
' DeviceIndex, because its setter reads both. ChannelsTopOfChainIsInitializedFor records the
' channel count the chain was built for, so the chain is rebuilt only when that count changes.
Imports System.Threading.Thread
Imports System.Timers
Imports NAudio
Imports NAudio.CoreAudioApi
Imports NAudio.Wasapi
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders
Public Class AudioOutput
    Implements AudioDevice
    ''' <summary>
    ''' Filled only by EnumerateDevices in WASAPI mode, and DeviceIndex indexes straight into it.
    ''' Endpoints whose friendly name throws are left out, so positions follow the returned name
    ''' list, not the raw enumeration.
    ''' </summary>
    Dim WasapiDevices As List(Of MMDevice) = Nothing
    Public Enum AudioModeList
        DirectSound
        ASIO
        WaveOut
        WASAPI
    End Enum
    ''' <summary>
    ''' Always the first WaveOut entry. It shifts the name list by one, which is why DeviceIndex
    ''' subtracts 1: index 0 becomes device number -1, the mapper.
    ''' </summary>
    Const WaveOutAudioMapperName As String = "WaveOut Audio Mapper"
    ''' <summary>
    ''' Default of 2, but in ASIO mode it is replaced by the driver's output channel count each time
    ''' a device is picked.
    ''' </summary>
    Public Property AmountOfInputs As Integer = 2 Implements AudioDevice.AmountOfInputs
    Public Property AmountOfOutputs As Integer = 0 Implements AudioDevice.AmountOfOutputs

    Public Property Name As String Implements Device.Name
    Public Property OutputCS As ChannelSeparator Implements AudioDevice.OutputCS
    Public Property ConnectionsInstance As Setup.Audio.AudioSetup.DeviceConnections Implements AudioDevice.ConnectionsInstance
    Public Property ShowOnMainDesk As Boolean = False
    Public Property AudioMode As AudioModeList = AudioModeList.DirectSound
    Private devindex As Integer = 0
    Public Property DeviceIndex As Integer
        Get
            Return devindex
        End Get
        Set(value As Integer)
            ' The object is marked uninitialized first, so any failure below leaves it reporting
            ' not ready. The old player is stopped and disposed, with errors ignored, before a new
            ' one opens.
            _IsInitialized = False
            If OutDevice IsNot Nothing Then
                Try
                    OutDevice.Stop()
                    OutDevice.Dispose()
                    OutDevice = Nothing
                Catch ex As Exception
                End Try
            End If

            Try
                If AudioMode = AudioModeList.DirectSound Then
                    ' DirectSound and ASIO take the index in the same order EnumerateDevices lists
                    ' their names.
                    OutDevice = New DirectSoundOut(DirectSoundOut.Devices(value).Guid, Latency)
                ElseIf AudioMode = AudioModeList.ASIO Then
                    OutDevice = New AsioOut(AsioOut.GetDriverNames()(value))
                    ' The channel count here decides the width of the chain that Init builds next.
                    AmountOfInputs = CType(OutDevice, AsioOut).DriverOutputChannelCount
                ElseIf AudioMode = AudioModeList.WaveOut Then
                    OutDevice = New WaveOutEvent With {
                        .DeviceNumber = value - 1,
                        .DesiredLatency = Latency
                    }
                ElseIf AudioMode = AudioModeList.WASAPI Then
                    ' The WASAPI list is filled lazily if no enumeration has run yet.
                    If WasapiDevices Is Nothing Then EnumerateDevices(AudioModeList.WASAPI)
                    OutDevice = New WasapiOut(WasapiDevices(value), NAudio.CoreAudioApi.AudioClientShareMode.Shared, False, Latency)
                End If
                ' Init returning False throws nothing, so devindex still takes value while
                ' IsInitialized stays False.
                Init()
                devindex = value
            Catch ex As Exception
                OutDevice = Nothing
                _IsInitialized = False
                devindex = -1
            End Try
        End Set
    End Property
    Private Multiplexer As MultiplexingSampleProvider
    Private Mixer As MixingSampleProvider
    Private VolumeAdjuster As VolumeSampleProvider
    Public Meters As MeteringSampleProvider
    Private MultiOutput As MultiOutput
    Private MultiOutputConnector As MultiOutputConnector

    ''' <summary>
    ''' -1 means no chain has been built yet. Otherwise it holds the AmountOfInputs the current
    ''' Mixer and MultiOutput were created with.
    ''' </summary>
    Private ChannelsTopOfChainIsInitializedFor As Integer = -1
    Private OutDevice As IWavePlayer
    Private _IsInitialized As Boolean = False
    Private _Volume As Double = 1
    Public ReadOnly Property IsInitialized As Boolean
        Get
            Return _IsInitialized
        End Get
    End Property
    Public Property Volume As Double
        Set(value As Double)
            _Volume = value
            If VolumeAdjuster IsNot Nothing Then VolumeAdjuster.Volume = value
            RaiseEvent VolumeChanged(_Volume)
        End Set
        Get
            Return _Volume
        End Get
    End Property
    Public Delegate Sub VolumeChangedEventHandler(ByVal NewVolume As Double)
    Public Event VolumeChanged As VolumeChangedEventHandler
    Public Property Latency As Integer = 50
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
        ' Needs a device already set through DeviceIndex. Init runs again only when the channel
        ' count changed, since a playing WaveOut or WASAPI device refuses a second Init.
        If Not IsInitialized Then Exit Sub
        If ChannelsTopOfChainIsInitializedFor <> AmountOfInputs AndAlso Not Init() Then Exit Sub
        Dim tSamp As New List(Of ISampleProvider)
        For i As Integer = 0 To AmountOfInputs - 1
            ' Each input channel gets its source from the setup's connections for this device and
            ' channel number.
            tSamp.Add(Setup.Audio.AudioSetup.GetCSCForInChannel(Me, i))
        Next
        ' The previous multiplexer is dropped so that reconnecting replaces the routing instead of
        ' stacking a second copy into the mix.
        Mixer.RemoveAllMixerInputs()
        ' All sources go in, and AmountOfInputs channels come out. Each source channel i is routed
        ' to output channel i below.
        Multiplexer = New MultiplexingSampleProvider(tSamp.ToArray, AmountOfInputs)
        For i = 0 To AmountOfOutputs
            Multiplexer.ConnectInputToOutput(i, i)
        Next
        Mixer.AddMixerInput(Multiplexer)
    End Sub
    ''' <summary>
    ''' Names come back in the order DeviceIndex expects for the same mode. For WASAPI, this call
    ''' also rebuilds the device list.
    ''' </summary>
    Public Function EnumerateDevices(ByVal AudioMode As AudioModeList) As List(Of String)
        Dim Result As New List(Of String)
        If AudioMode = AudioModeList.DirectSound Then
            For Each device In DirectSoundOut.Devices
                Result.Add(device.Description)
            Next
        ElseIf AudioMode = AudioModeList.ASIO Then
            For Each device In AsioOut.GetDriverNames()
                Result.Add(device)
            Next
        ElseIf AudioMode = AudioModeList.WaveOut Then
            Result.Add(WaveOutAudioMapperName)
            For device = 0 To WaveOut.DeviceCount - 1
                Result.Add(WaveOut.GetCapabilities(device).ProductName)
            Next
        ElseIf AudioMode = AudioModeList.WASAPI Then
            Dim DevEnum As New MMDeviceEnumerator
            WasapiDevices = New List(Of MMDevice)
            ' DeviceState.All also lists disabled and unplugged render endpoints, and these can be
            ' selected like any other.
            For Each device As MMDevice In DevEnum.EnumerateAudioEndPoints(NAudio.CoreAudioApi.DataFlow.Render, NAudio.CoreAudioApi.DeviceState.All)
                Try
                    Result.Add(device.DeviceFriendlyName)
                    WasapiDevices.Add(device)
                Catch ex As Exception
                End Try
            Next
        End If
        Return Result
    End Function
    Public Function Init() As Boolean
        Debug.WriteLine("Initializing Output")
        If OutDevice Is Nothing Then
            _IsInitialized = False
            Return False
        End If
        Try
            ' The chain is rebuilt only when it doesn't exist or its channel count no longer
            ' matches AmountOfInputs, so the existing mixer inputs and meters otherwise survive.
            If ChannelsTopOfChainIsInitializedFor = -1 Or Not ChannelsTopOfChainIsInitializedFor = AmountOfInputs Then
                If Not InitTopOfChain() Then Throw New Exception
            End If
            ' A new connector is built on each Init, over whichever MultiOutput is current.
            MultiOutputConnector = New MultiOutputConnector(MultiOutput)
            OutDevice.Init(MultiOutputConnector, False)
            OutDevice.Play()
            _IsInitialized = True
            Return True
        Catch ex As Exception
            _IsInitialized = False
            Return False
        End Try
    End Function
    Public Function InitTopOfChain() As Boolean
        Try
            ' The chain uses IEEE float at the configured sample rate, with AmountOfInputs
            ' channels. ReadFully makes the mixer return silence while it has no inputs, so the
            ' device keeps reading instead of ending.
            Mixer = New MixingSampleProvider(WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, AmountOfInputs)) With {.ReadFully = True}
            VolumeAdjuster = New VolumeSampleProvider(Mixer)
            ' Carries the stored volume over into the new chain, since VolumeAdjuster was
            ' replaced.
            VolumeAdjuster.Volume = _Volume
            Meters = New MeteringSampleProvider(VolumeAdjuster)
            ' Every block read through the meters reports its peak levels to the shared VU
            ' handler.
            AddHandler Meters.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
            MultiOutput = New MultiOutput(Meters)
            ChannelsTopOfChainIsInitializedFor = AmountOfInputs
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only ASIO has a driver control panel. In the other modes this does nothing.
    ''' </summary>
    Public Sub ShowControlPanel()
        If AudioMode = AudioModeList.ASIO Then
            CType(OutDevice, AsioOut).ShowControlPanel()
        End If
    End Sub
End Class
