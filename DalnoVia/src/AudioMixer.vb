' Builds a channel-strip mixer on NAudio sample providers. Each AudioMixerInput strip reads an
' inclusive range of device input channels, and its source passes through a metering provider (and
' a multiplexer when it spans several channels) into a multichannel mixer, whose outputs a
' ChannelSeparator splits per channel. Strips keep private copies of volume, mute, polarity and
' pan, so their settings survive when Reconnect, MergeInputs, ExpandInput or a change of output
' count rebuilds the underlying mixer input. Pan gains come from trapezoid bands laid over the
' main output channels, and these are recalculated when the main channel count or the contour
' changes. The constructor runs the outputs setter first, which creates the mixer that later
' connections use.
Imports NAudio
Imports DalnoVia.Setup.Audio

Public Class AudioMixer
    Implements AudioDevice
    ''' <summary>
    ''' Every connected strip enters this mixer as one mixer input; InitMixer replaces it with an
    ''' empty one whenever the output count changes.
    ''' </summary>
    Public Mixer As NAudio.Wave.SampleProviders.MultiChannelMixerSampleProvider
    Public Property OutputCS As NAudio.Wave.SampleProviders.ChannelSeparator Implements AudioDevice.OutputCS

    Public Property ConnectionsInstance As AudioSetup.DeviceConnections Implements AudioDevice.ConnectionsInstance
    Public Property Name As String Implements Device.Name
    ''' <summary>
    ''' Mono IEEE float at the configured sample rate; Reconnect also uses it for the silence that
    ''' fills channels with no source.
    ''' </summary>
    Private WaveFormat As NAudio.Wave.WaveFormat

    ''' <summary>
    ''' Strips in display order; MoveInputInList, MergeInputs and ExpandInput use positions in this
    ''' list as indices.
    ''' </summary>
    Public Property Inputs As List(Of AudioMixerInput) = New List(Of AudioMixerInput)
    Public ReadOnly Property MultichannelInputs As List(Of AudioMixerInput)
        Get
            ' A strip covers InputStart..InputEnd inclusive, so unequal ends mean it reads more
            ' than one device channel.
            Return Inputs.Where(Function(i) i.InputStart <> i.InputEnd).ToList
        End Get
    End Property
    Private _AmountOfInputs As Integer = 4
    Public Property AmountOfInputs() As Integer Implements AudioDevice.AmountOfInputs
        Get
            Return (_AmountOfInputs)
        End Get
        Set(ByVal value As Integer)
            ' Growing adds one unconnected mono strip per new channel; going from 4 to 6 adds
            ' strips for channels 4 and 5, named Input 5 and Input 6.
            If value > _AmountOfInputs Then
                For i = _AmountOfInputs To value - 1
                    AddMonoChannel(i)
                Next
                _AmountOfInputs = value
            ElseIf value < _AmountOfInputs Then
                ' Shrinking removes every strip whose range overlaps a channel from the new count
                ' upward, including multichannel strips that only partly fall outside; walking the
                ' list backwards keeps indices valid during removal.
                For i = value To _AmountOfInputs
                    For x = Inputs.Count - 1 To 0 Step -1
                        If Inputs(x).Invades(i, i) = True Then
                            RemoveMixerInput(Inputs(x))
                        End If
                    Next
                Next
                _AmountOfInputs = value
            End If
        End Set
    End Property


    Private _AmountOfOutputs As Integer = 2
    Public Property AmountOfOutputs As Integer Implements AudioDevice.AmountOfOutputs
        Get
            Return _AmountOfOutputs
        End Get
        Set(value As Integer)
            _AmountOfOutputs = value
            ' Main channels cannot outnumber outputs, so the count is clamped and the pan bands
            ' are rebuilt for it.
            If _AmountOfMainChannels > _AmountOfOutputs Then
                _AmountOfMainChannels = _AmountOfOutputs
                RecalculateOutputPanInfos()
            End If
            MakeOutputNamesTheCorrectSize()
            ' The new mixer starts empty, so every strip has to be connected again.
            InitMixer()
            ConnectInputs()
        End Set
    End Property
    Public Property OutputNames As New List(Of String)

    Public Property Solo As AudioMixerInput
        Get
            ' Maps the mixer's solo input back to its strip by reference; the result is Nothing
            ' when no solo is set or no strip owns it.
            If Mixer.Solo Is Nothing Then Return Nothing
            For Each Input As AudioMixerInput In Inputs
                If Input.NamixInput Is Mixer.Solo Then Return Input
            Next
            Return Nothing
        End Get
        Set(ByVal value As AudioMixerInput)
            ' A disconnected strip has no mixer input, so soloing it clears the solo, just as
            ' Nothing does.
            Mixer.Solo = If(value Is Nothing, Nothing, value.NamixInput)
        End Set
    End Property
    Public Sub New()
        ' These self-assignments run the setters for their side effects: the outputs setter builds
        ' the mixer and output names, the inputs setter does nothing because the value is
        ' unchanged, and the contour setter computes the pan bands before any strip needs them.
        AmountOfOutputs = AmountOfOutputs
        AmountOfInputs = AmountOfInputs
        OutputsContour = OutputsContour
        ' Creates one unconnected mono strip per device channel; ConnectInputs supplies their
        ' sources later.
        InitInputs()
    End Sub
    Public Sub InitMixer()
        WaveFormat = NAudio.Wave.WaveFormat.CreateIeeeFloatWaveFormat(My.Settings.AudioSampleRate, 1)
        ' Each mixer input is routed to _AmountOfOutputs output channels.
        Mixer = New NAudio.Wave.SampleProviders.MultiChannelMixerSampleProvider(WaveFormat, _AmountOfOutputs)
        OutputCS = New NAudio.Wave.SampleProviders.ChannelSeparator(Mixer)
    End Sub
    Public Sub InitInputs()
        For i = 0 To _AmountOfInputs - 1
            AddMonoChannel(i)
        Next
    End Sub
    Private Sub AddMonoChannel(ChannelNumber As Integer)
        ' An empty source array gives a strip with no mixer input.
        With AddMixerInput({})
            ' Addition binds before concatenation, so channel 0 is named Input 1.
            .Name = "Input " & ChannelNumber + 1
            .InputStart = ChannelNumber
            .InputEnd = ChannelNumber
        End With
    End Sub
    Public Sub ConnectInputs() Implements AudioDevice.ConnectInputs
        For Each Input As AudioMixerInput In Inputs
            ' A mono strip gets the single source for its channel. A multichannel strip gets one
            ' source per channel in its range, and Reconnect multiplexes these in order.
            If Input.InputStart = Input.InputEnd Then
                Reconnect(Input, AudioSetup.GetCSCForInChannel(Me, Input.InputStart))
            Else
                Dim CSCs As New List(Of NAudio.Wave.ISampleProvider)
                For Each InputNumber In Input.InputNumbers()
                    CSCs.Add(AudioSetup.GetCSCForInChannel(Me, InputNumber))
                Next
                Reconnect(Input, CSCs.ToArray)
            End If
        Next
    End Sub
    Public Event InputsOrderChanged()
    Public Sub MoveInputInList(Input As AudioMixerInput, NewPosition As Integer)
        ' NewPosition counts within the list after the strip is removed: moving A in A, B, C to 2
        ' gives B, C, A. Any position at or past the count appends the strip.
        If Inputs.IndexOf(Input) = NewPosition Then Exit Sub
        If NewPosition >= Inputs.Count Then
            Inputs.Remove(Input)
            Inputs.Add(Input)
        Else
            Inputs.Remove(Input) 'Removes input from current position
            Inputs.Insert(NewPosition, Input) 'Adds input to new position
        End If
        RaiseEvent InputsOrderChanged()
    End Sub


    Public Event MixerInputAdded(Input As AudioMixerInput)

    ''' <summary>
    ''' Creates a strip and inserts it at Index, or appends it when Index is -1. A single
    ''' non-Nothing source is metered and mixed directly, and several sources are multiplexed first.
    ''' Otherwise the strip stays unconnected, with no meter and no settings applied.
    ''' </summary>
    Public Function AddMixerInput(Sources() As NAudio.Wave.ISampleProvider, Optional Index As Integer = -1) As AudioMixerInput
        If Sources.Count = 1 AndAlso Sources(0) IsNot Nothing Then
            Dim Meters As New NAudio.Wave.SampleProviders.MeteringSampleProvider(Sources(0))
            AddHandler Meters.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
            Mixer.AddMixerInput(Meters)
            ' The mixer's last input is taken as the one just added, and ApplySettings pushes the
            ' new strip's default settings and pan gains onto it.
            Dim Input As New AudioMixerInput With {.NamixInput = Mixer.MixerInputs.Last, .Mixer = Me, .Meters = Meters}
            Input.ApplySettings()
            If Index = -1 Then
                Inputs.Add(Input)
            Else
                Inputs.Insert(Index, Input)
            End If
            RaiseEvent MixerInputAdded(Input)
            Return Input
        ElseIf Sources.Count > 1 Then
            ' Output channel n reads source n, so the multiplexer has as many channels as there
            ' are sources, in the same order.
            Dim MultiPlexer As New NAudio.Wave.SampleProviders.MultiplexingSampleProvider(Sources, Sources.Count)
            For Channel = 0 To Sources.Count - 1
                MultiPlexer.ConnectInputToOutput(Channel, Channel)
            Next
            Dim MixerInput As New NAudio.Wave.SampleProviders.MeteringSampleProvider(MultiPlexer)
            AddHandler MixerInput.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
            Mixer.AddMixerInput(MixerInput)
            Dim Input As New AudioMixerInput With {.NamixInput = Mixer.MixerInputs.Last, .Mixer = Me, .Meters = MixerInput}
            Input.ApplySettings()
            If Index = -1 Then
                Inputs.Add(Input)
            Else
                Inputs.Insert(Index, Input)
            End If
            RaiseEvent MixerInputAdded(Input)
            Return Input
        Else
            Dim Input As New AudioMixerInput With {.NamixInput = Nothing, .Mixer = Me, .Meters = Nothing}
            If Index = -1 Then
                Inputs.Add(Input)
            Else
                Inputs.Insert(Index, Input)
            End If
            RaiseEvent MixerInputAdded(Input)
            Return Input
        End If

    End Function


    ''' <summary>
    ''' Replaces the given strips with one multichannel strip at the first strip's position. At
    ''' least one strip is needed, and Me.Inputs is used because the parameter shadows the property.
    ''' Merging Input 1 (0..0) and Input 2 (1..1) gives one strip covering 0..1 with a two-channel
    ''' multiplexer, named Input by default.
    ''' </summary>
    Public Function MergeInputs(Inputs As List(Of AudioMixerInput)) As AudioMixerInput
        Dim AllNewSources As New List(Of NAudio.Wave.ISampleProvider)
        Dim IndexOfFirstInput = Me.Inputs.IndexOf(Inputs(0))
        Dim InputStart = -1
        Dim InputEnd As Integer
        For Each Input As AudioMixerInput In Inputs
            If Input.Source IsNot Nothing Then
                Dim Source = Input.Source
                ' Each source is unwrapped from its meter to reach the connectors that carry
                ' device channels. Inside a multiplexer only connector inputs are kept, so silence
                ' that filled a channel there is dropped.
                If TypeOf Source Is NAudio.Wave.SampleProviders.MeteringSampleProvider Then
                    Source = CType(Source, NAudio.Wave.SampleProviders.MeteringSampleProvider).Input
                End If
                If TypeOf Source Is NAudio.Wave.SampleProviders.MultiplexingSampleProvider Then
                    For Each multiplexerInput In CType(Source, NAudio.Wave.SampleProviders.MultiplexingSampleProvider).MultiplexerInputs
                        If TypeOf multiplexerInput IsNot NAudio.Wave.SampleProviders.ChannelSeparatorConnector Then
                            Continue For
                        End If
                        AllNewSources.Add(multiplexerInput)
                    Next
                ElseIf TypeOf Source Is NAudio.Wave.SampleProviders.ChannelSeparatorConnector OrElse TypeOf Source Is NAudio.Wave.SampleProviders.SilenceSampleProvider Then
                    AllNewSources.Add(Source)
                Else
                    ' Any other source type stops the merge, and strips earlier in the list have
                    ' already been removed at that point.
                    Throw New Exception("Unknown Input Type")
                End If
            End If
            ' The range runs from the first strip's start to the last strip's end, so the order of
            ' the list decides it.
            If InputStart = -1 Then InputStart = Input.InputStart
            InputEnd = Input.InputEnd
            ' Removal also disposes the strip's connectors and raises MixerInputRemoved.
            RemoveMixerInput(Input)
        Next
        ' Strips before the first merged one are untouched, so its old index places the merged
        ' strip where that strip stood.
        Dim NewInput = AddMixerInput(AllNewSources.ToArray, IndexOfFirstInput)
        NewInput.InputStart = InputStart
        NewInput.InputEnd = InputEnd
        ' The removed strips' connectors are disposed, so the new strip connects afresh.
        ConnectInputs()
        Return NewInput
    End Function
    Public Function MergeInputs(InputStart As Integer, InputEnd As Integer) As AudioMixerInput
        ' Selects every strip that overlaps the range, in list order; (2, 3) selects strips
        ' covering 2..2, 3..3 or 1..4.
        Return MergeInputs(Inputs.Where(Function(x) x.Invades(InputStart, InputEnd)).ToList)
    End Function
    ''' <summary>
    ''' Splits a multiplexed strip back into mono strips, and any other strip throws. A strip at
    ''' index 3 covering 4..5 becomes Input 5 on channel 4 at index 3 and Input 6 on channel 5 at
    ''' index 4.
    ''' </summary>
    Public Sub ExpandInput(Input As AudioMixerInput)
        Dim Source = Input.Source
        If TypeOf Source Is NAudio.Wave.SampleProviders.MeteringSampleProvider Then
            Source = CType(Source, NAudio.Wave.SampleProviders.MeteringSampleProvider).Input
        End If
        If TypeOf Source IsNot NAudio.Wave.SampleProviders.MultiplexingSampleProvider Then Throw New Exception("Input cannot be expanded")

        Dim CurrentIndex = Inputs.IndexOf(Input)
        ' Only the mixer input is removed here; its connectors are not disposed because the new
        ' mono strips reuse them as sources.
        Mixer.RemoveMixerInput(Input.NamixInput)


        ' Each channel of the multiplexer becomes its own mono strip, inserted at consecutive
        ' positions starting at the original's index. The original is removed afterwards so the
        ' positions it shifts are already accounted for.
        ' Each new strip reads its own device channel, from the original's InputStart on.
        Dim Channel = Input.InputStart
        For Each multiplexerInput In CType(Source, NAudio.Wave.SampleProviders.MultiplexingSampleProvider).MultiplexerInputs
            With AddMixerInput({multiplexerInput}, CurrentIndex)
                .Name = "Input " & Channel + 1
                .InputStart = Channel
                .InputEnd = Channel
            End With
            Channel += 1
            CurrentIndex += 1
        Next
        Inputs.Remove(Input)
    End Sub
    Public Event MixerInputRemoved(Input As AudioMixerInput)
    ''' <summary>
    ''' Tears down a strip in order: disposes the channel connectors behind its meter, removes it
    ''' from the mixer, unhooks the VU handler, drops it from the list and raises MixerInputRemoved.
    ''' An unconnected strip skips the mixer steps.
    ''' </summary>
    Public Sub RemoveMixerInput(Input As AudioMixerInput)
        If Input.NamixInput IsNot Nothing Then
            ' The mixer input's source is the strip's meter; the connectors are behind it.
            Dim Connected = CType(Input.NamixInput.source, NAudio.Wave.SampleProviders.MeteringSampleProvider).Input
            If TypeOf Connected Is NAudio.Wave.SampleProviders.MultiplexingSampleProvider Then
                For Each multiplexerInput In CType(Connected, NAudio.Wave.SampleProviders.MultiplexingSampleProvider).MultiplexerInputs
                    If TypeOf multiplexerInput IsNot NAudio.Wave.SampleProviders.ChannelSeparatorConnector Then
                        Continue For
                    End If
                    CType(multiplexerInput, NAudio.Wave.SampleProviders.ChannelSeparatorConnector).Dispose()
                Next
            ElseIf TypeOf Connected Is NAudio.Wave.SampleProviders.ChannelSeparatorConnector Then
                CType(Connected, NAudio.Wave.SampleProviders.ChannelSeparatorConnector).Dispose()
            End If
            Mixer.RemoveMixerInput(Input.NamixInput)
        End If
        If Input.Meters IsNot Nothing Then
            RemoveHandler Input.Meters.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
        End If

        Inputs.Remove(Input)
        RaiseEvent MixerInputRemoved(Input)
    End Sub
    Public Sub RemoveAllMixerInputs()
        ' Each call removes the strip at position 0, so the loop ends once the list is empty.
        Do While Inputs.Count > 0
            RemoveMixerInput(Inputs(0))
        Loop
    End Sub
    ''' <summary>
    ''' Rebuilds a strip's mixer input from new sources while keeping the strip object, its
    ''' position, name and stored settings. The old connectors are disposed first. Then a single
    ''' source is metered directly and several are multiplexed, while no source or a single Nothing
    ''' leaves the strip unconnected with its stored values kept.
    ''' </summary>
    Public Sub Reconnect(Input As AudioMixerInput, ParamArray NewSources() As NAudio.Wave.ISampleProvider)
        If Input.NamixInput IsNot Nothing Then
            Mixer.RemoveMixerInput(Input.NamixInput.source)
            Dim Connected = CType(Input.NamixInput.source, NAudio.Wave.SampleProviders.MeteringSampleProvider).Input
            If TypeOf Connected Is NAudio.Wave.SampleProviders.MultiplexingSampleProvider Then
                For Each multiplexerInput In CType(Connected, NAudio.Wave.SampleProviders.MultiplexingSampleProvider).MultiplexerInputs
                    If TypeOf multiplexerInput IsNot NAudio.Wave.SampleProviders.ChannelSeparatorConnector Then
                        Continue For
                    End If
                    CType(multiplexerInput, NAudio.Wave.SampleProviders.ChannelSeparatorConnector).Dispose()
                Next
            ElseIf TypeOf Connected Is NAudio.Wave.SampleProviders.ChannelSeparatorConnector Then
                CType(Connected, NAudio.Wave.SampleProviders.ChannelSeparatorConnector).Dispose()
            End If
        End If
        If NewSources.Count = 1 AndAlso NewSources(0) IsNot Nothing Then
            Dim Meters As New NAudio.Wave.SampleProviders.MeteringSampleProvider(NewSources(0))
            AddHandler Meters.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
            Mixer.AddMixerInput(Meters)
            Input.NamixInput = Mixer.MixerInputs.Last
            Input.Meters = Meters
            ' Restores the stored volume, mute, polarity and pan gains onto the fresh mixer input.
            Input.ApplySettings()
        ElseIf NewSources.Count > 1 Then
            For i = 0 To NewSources.Count - 1
                ' Silence keeps the multiplexer's channel count equal to the number of sources
                ' even where a channel has none; it is written into the array the caller passed.
                If NewSources(i) Is Nothing Then NewSources(i) = New NAudio.Wave.SampleProviders.SilenceSampleProvider(WaveFormat)
            Next
            Dim MultiPlexer As New NAudio.Wave.SampleProviders.MultiplexingSampleProvider(NewSources, NewSources.Count)
            For Channel = 0 To NewSources.Count - 1
                MultiPlexer.ConnectInputToOutput(Channel, Channel)
            Next
            Dim MixerInput As New NAudio.Wave.SampleProviders.MeteringSampleProvider(MultiPlexer)
            AddHandler MixerInput.StreamVolume, AddressOf InterfaceSystem.InterfaceSystem.GatherVuMeterInformation
            Mixer.AddMixerInput(MixerInput)
            Input.NamixInput = Mixer.MixerInputs.Last
            Input.Meters = MixerInput
            Input.ApplySettings()
        Else
            Input.NamixInput = Nothing
            Input.Meters = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Removes the strip from the mixer without disposing its connectors or clearing its meter; its
    ''' setting properties then report the stored private values.
    ''' </summary>
    Public Sub Disconnect(Input As AudioMixerInput)
        Mixer.RemoveMixerInput(Input.NamixInput)
        Input.NamixInput = Nothing
    End Sub

#Region "Outputs"
    Private _AmountOfMainChannels = 2
    Public Property AmountOfMainChannels As Object
        Get
            Return _AmountOfMainChannels
        End Get
        Set(value As Object)
            ' Output names and pan bands both depend on the main channel count.
            _AmountOfMainChannels = value
            MakeOutputNamesTheCorrectSize()
            RecalculateOutputPanInfos()
        End Set
    End Property
    Public Sub MakeOutputNamesTheCorrectSize()
        ' Keeps one name for the main mix plus one per output beyond the main channels: 8 outputs
        ' with 2 main give 7 names, Main Mix and then Aux 1 Mix to Aux 6 Mix. Names are trimmed
        ' and added at the end, so existing names keep their positions.
        Do While OutputNames.Count > _AmountOfOutputs - _AmountOfMainChannels + 1
            OutputNames.RemoveAt(OutputNames.Count - 1)
        Loop
        Do While OutputNames.Count < _AmountOfOutputs - _AmountOfMainChannels + 1
            If OutputNames.Count = 0 Then
                OutputNames.Add("Main Mix")
            Else
                OutputNames.Add("Aux " & OutputNames.Count & " Mix")
            End If
        Loop
    End Sub

#Region "Output Channels Panning"
    ''' <summary>
    ''' Trapezoid for one main channel on the pan axis: gain rises from 0 at StartOfBand to 1 at
    ''' StartOfPlateau, stays at 1 until EndOfPlateau and falls to 0 at EndOfBand.
    ''' </summary>
    Public Class OutputBandInfo
        Public Property StartOfBand As Single = 0
        Public Property StartOfPlateau As Single = 0
        Public Property OutputCenter As Single = 0
        Public Property EndOfPlateau As Single = 0
        Public Property EndOfBand As Single = 0
    End Class
    ''' <summary>
    ''' Share of each half band that is plateau: 0 gives a triangle peaking at the centre, and 1
    ''' gives a flat band with no slope.
    ''' </summary>
    Private _OutputsContour = 0.5
    Public Property OutputsContour As Object
        Get
            Return _OutputsContour
        End Get
        Set(ByVal value As Object)
            _OutputsContour = value
            RecalculateOutputPanInfos()
        End Set
    End Property
    Private Function BandSize() As Single
        ' Twice the spacing between channel centres, so each band reaches its neighbours' centres;
        ' 2 main channels give 2, and 3 give 1.
        Return 2 / (AmountOfMainChannels - 1)
    End Function
    Private Function OutputsContourBandScaled() As Single
        ' Half-width of the plateau; contour 0.5 with band size 2 gives 0.5.
        Return (_OutputsContour * BandSize()) / 2
    End Function
    Public ReadOnly Property OutputBandInfos As New List(Of OutputBandInfo)

    Private Sub RecalculateOutputPanInfos()
        OutputBandInfos.Clear()
        ' One main channel would make BandSize divide by zero, and a single output has nothing to
        ' pan; both cases leave the list empty.
        If AmountOfMainChannels = 1 Then Exit Sub
        If AmountOfOutputs = 1 Then Exit Sub 'Mono doesn't need panning
        For x = 0 To AmountOfMainChannels - 1
            ' Centres spread evenly from 0 to 1, and the initializer reads the OutputCenter it has
            ' just set. With 2 main channels and contour 0.5, channel 0 has band -1..1 and plateau
            ' -0.5..0.5, and channel 1 has band 0..2 and plateau 0.5..1.5.
            OutputBandInfos.Add(New OutputBandInfo With
                                {.OutputCenter = x / (AmountOfMainChannels - 1),
                                 .StartOfBand = .OutputCenter - BandSize() / 2,
                                 .StartOfPlateau = .OutputCenter - OutputsContourBandScaled(),
                                 .EndOfPlateau = .OutputCenter + OutputsContourBandScaled(),
                                 .EndOfBand = .OutputCenter + BandSize() / 2})
        Next
    End Sub

    ''' <summary>
    ''' Sets each input channel's gains for the main outputs from the pan bands and leaves aux
    ''' outputs unchanged; an unconnected strip has no gain arrays and is skipped.
    ''' </summary>
    Public Sub CalcChannelsVolumes(Input As AudioMixerInput)
        If AmountOfMainChannels <= 1 Then Throw New Exception("Pan should be disabled if only one or less Main Channels")

        If Input.NamixInput Is Nothing Then Exit Sub
        For x = 0 To Input.Channels - 1
            Dim RealInputPan As Single
            If Input.Channels > 1 Then
                ' Channels spread evenly across Width, centred on Pan: a stereo strip at Pan 0.5
                ' with Width 1 puts channel 0 at 0 and channel 1 at 1.
                RealInputPan = Input.Pan - Input.Width / 2 + x * (Input.Width / (Input.Channels - 1)) : Else
                RealInputPan = Input.Pan
            End If

            For y As Integer = 0 To AmountOfMainChannels - 1
                ' Each band edge is exclusive at its start and inclusive at its end. With the two
                ' bands above, pan 0.25 lies on channel 0's plateau for gain 1 and on channel 1's
                ' rising edge for (0.25 - 0) / (0.5 - 0) = 0.5; pan 0 gives 1 and 0.
                If RealInputPan > OutputBandInfos(y).StartOfBand And RealInputPan <= OutputBandInfos(y).StartOfPlateau Then '|  ..Band..|  Plateu  |......Band......|
                    Input.ChannelsVolumes(x)(y) = (RealInputPan - OutputBandInfos(y).StartOfBand) / (OutputBandInfos(y).StartOfPlateau - OutputBandInfos(y).StartOfBand)
                ElseIf RealInputPan > OutputBandInfos(y).StartOfPlateau And RealInputPan <= OutputBandInfos(y).EndOfPlateau Then '|..Band..|  PLATEU  |......Band......|
                    Input.ChannelsVolumes(x)(y) = 1
                ElseIf RealInputPan > OutputBandInfos(y).EndOfPlateau And RealInputPan <= OutputBandInfos(y).EndOfBand Then  '|..Band..|  Plateu  |......Band......|
                    Input.ChannelsVolumes(x)(y) = 1 - ((RealInputPan - OutputBandInfos(y).EndOfPlateau) / (OutputBandInfos(y).EndOfBand - OutputBandInfos(y).EndOfPlateau))
                Else
                    Input.ChannelsVolumes(x)(y) = 0
                End If
            Next
        Next
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' A channel strip: the device channel range it reads, its mixer input and meter while
    ''' connected, and private copies of its settings that outlive any one mixer input.
    ''' </summary>
    Public Class AudioMixerInput
        ''' <summary>
        ''' Nothing while unconnected; the setting properties check it before touching the mixer.
        ''' </summary>
        Public NamixInput As NAudio.Wave.SampleProviders.MultiChannelMixerSampleProvider.Input
        ReadOnly Property Source As NAudio.Wave.ISampleProvider
            Get
                If NamixInput Is Nothing Then Return Nothing
                Return NamixInput.source
            End Get
        End Property
        Public Meters As NAudio.Wave.SampleProviders.MeteringSampleProvider
        Public Property Mixer As AudioMixer
        ''' <summary>
        ''' InputStart and InputEnd bound an inclusive device channel range; equal values make a
        ''' mono strip.
        ''' </summary>
        Public Property InputStart As Integer
        Public Property InputEnd As Integer

        Public Function InputNumbers() As List(Of Integer)
            Dim Numbers As New List(Of Integer)
            ' The range is inclusive, so 2..4 gives 2, 3, 4, and a start past the end gives an
            ' empty list.
            For i = InputStart To InputEnd
                Numbers.Add(i)
            Next
            Return Numbers
        End Function

        Public Function Invades(InputStart As Integer, InputEnd As Integer) As Boolean
            ' Inclusive overlap test: true when either end of the query lies in this range or this
            ' range lies inside the query. Strip 3..3 against 2..5 matches only by the last
            ' clause, and strip 4..4 against 2..3 matches none.
            Return (Me.InputStart <= InputStart And Me.InputEnd >= InputStart) Or
                (Me.InputStart <= InputEnd And Me.InputEnd >= InputEnd) Or
                (Me.InputStart >= InputStart And Me.InputEnd >= InputStart And Me.InputStart <= InputEnd And Me.InputEnd <= InputEnd)
        End Function
        Public Shared Function InputNumbers(InputStart As Integer, InputEnd As Integer) As List(Of Integer)
            Dim Numbers As New List(Of Integer)
            For i = InputStart To InputEnd
                Numbers.Add(i)
            Next
            Return Numbers
        End Function

        ''' <summary>
        ''' Hands the strip's stored volume, mute, polarity and pan gains to a new mixer input.
        ''' With one main channel or fewer there is no pan: the gain goes to the first output.
        ''' </summary>
        Friend Sub ApplySettings()
            ' Assigning the stored values through the properties pushes them onto the new mixer
            ' input.
            Volume = _Volume
            Mute = _Mute
            ReversePolarity = _ReversePolarity
            If Mixer.AmountOfMainChannels > 1 Then
                Mixer.CalcChannelsVolumes(Me)
            Else
                ' Without pan, every input channel's gain for the first output is set to full, and
                ' other outputs keep their gains.
                For Each gains In ChannelsVolumes
                    gains(0) = 1
                Next
            End If
        End Sub

        ReadOnly Property IsConnected As Boolean
            Get
                Return NamixInput IsNot Nothing
            End Get
        End Property

        ReadOnly Property ChannelsVolumes As List(Of Single())
            Get
                ' One gain array per input channel, indexed by output.
                If NamixInput IsNot Nothing Then Return NamixInput.ChannelVolumes
                Return Nothing
            End Get
        End Property


        Public Property Name As String = "Input"


        ReadOnly Property Channels As Integer
            Get
                ' Channel count of the connected source, such as 2 for a two-channel multiplexer.
                If NamixInput IsNot Nothing Then Return NamixInput.source.WaveFormat.Channels
                Return 1
            End Get
        End Property

        Private _Pan As Single = 0
        ''' <summary>
        ''' Position on the axis where main channel centres run from 0 to 1; setting it recomputes
        ''' the gains at once.
        ''' </summary>
        Public Property Pan As Single
            Get
                Return _Pan
            End Get
            Set(value As Single)
                _Pan = value
                Mixer.CalcChannelsVolumes(Me)
            End Set
        End Property

        Private _Width As Single = 0
        ''' <summary>
        ''' 1 = Full Pan to Width if stereo/3 Channels it will pan on middle
        ''' </summary>
        ''' <returns></returns>
        Public Property Width As Single
            Get
                Return _Width
            End Get
            Set(value As Single)
                _Width = value
                Mixer.CalcChannelsVolumes(Me)
            End Set
        End Property

        Private _AdvancedRouting As Boolean = False
        Public Property AdvancedRouting As Boolean
            Get
                Return _AdvancedRouting
            End Get
            Set(value As Boolean)
                _AdvancedRouting = value
            End Set
        End Property

        Private _Mute As Boolean = False
        ''' <summary>
        ''' Mute, Volume and ReversePolarity each read the live mixer value when connected and the
        ''' stored copy otherwise, and their setters write both so the value survives reconnection.
        ''' </summary>
        Public Property Mute As Boolean
            Get
                If NamixInput Is Nothing Then Return _Mute
                Return NamixInput.Mute
            End Get
            Set(value As Boolean)
                If NamixInput IsNot Nothing Then
                    NamixInput.Mute = value
                End If
                _Mute = value
            End Set
        End Property


        Private _Volume As Single = 0
        Public Property Volume As Single
            Get
                If NamixInput Is Nothing Then Return _Volume
                Return NamixInput.Volume
            End Get
            Set(value As Single)
                If NamixInput IsNot Nothing Then
                    NamixInput.Volume = value
                End If
                _Volume = value
            End Set
        End Property

        Private _ReversePolarity As Boolean = False
        Public Property ReversePolarity As Boolean
            Get
                If NamixInput Is Nothing Then Return _ReversePolarity
                Return NamixInput.PolarityReverse
            End Get
            Set(value As Boolean)
                If NamixInput IsNot Nothing Then
                    NamixInput.PolarityReverse = value
                End If
                _ReversePolarity = value
            End Set
        End Property
    End Class

End Class
