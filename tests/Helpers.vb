Imports NAudio.Wave
Imports DalnoVia.Setup.Audio

''' <summary>Builds test data: WAV files and audio setups joined as the audio setup window does.</summary>
Module Helpers
    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "dalnovia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>A stereo WAV at the program's sample rate holding left and right as constant levels.</summary>
    Function ConstantWav(folder As String, left As Single, right As Single, Optional seconds As Double = 1) As String
        Dim file = Path.Combine(folder, "tone.wav")
        Using writer As New WaveFileWriter(file, WaveFormat.CreateIeeeFloatWaveFormat(DalnoVia.My.MySettings.Default.AudioSampleRate, 2))
            For i = 1 To CInt(DalnoVia.My.MySettings.Default.AudioSampleRate * seconds)
                writer.WriteSamples({left, right}, 0, 2)
            Next
        End Using
        Return file
    End Function

    ''' <summary>Puts the devices into a new opened project.</summary>
    Function Setup(ParamArray devices() As AudioDevice) As List(Of AudioSetup.DeviceConnections)
        MainProject.OpenedProject = New Project
        Dim layout = devices.Select(Function(d) New AudioSetup.DeviceConnections(d)).ToList
        MainProject.OpenedProject.AudioSetup.Devices = layout
        Return layout
    End Function

    Sub Connect(source As AudioSetup.DeviceConnections, output As Integer, destination As AudioSetup.DeviceConnections, input As Integer)
        Dim c As New AudioSetup.Connection(source.Outputs(output), destination.Inputs(input))
        source.Outputs(output).Connections.Add(c)
        destination.Inputs(input).Connections.Add(c)
    End Sub

    ''' <summary>Reads count frames from a provider and returns the mean of each channel.</summary>
    Function Levels(provider As ISampleProvider, frames As Integer) As Single()
        Dim channels = provider.WaveFormat.Channels
        Dim buffer(frames * channels - 1) As Single
        provider.Read(buffer, 0, buffer.Length)
        Return Enumerable.Range(0, channels).Select(Function(c) Enumerable.Range(0, frames).Average(Function(f) buffer(f * channels + c))).ToArray
    End Function
End Module
