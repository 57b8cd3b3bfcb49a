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

    ''' <summary>Handles the next modal dialogs the program opens, one step each, as a user would.</summary>
    Sub OnDialogs(ParamArray steps() As Action(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(steps)
        Dim handled As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        DialogTimers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing OrElse dialog Is handled OrElse pending.Count = 0 Then Exit Sub
                                   handled = dialog
                                   pending.Dequeue()(dialog)
                                   If pending.Count = 0 Then timer.Stop()
                               End Sub
        timer.Start()
    End Sub

    Private ReadOnly DialogTimers As New List(Of Timer)

    ''' <summary>Drops the steps a test left for dialogs that never opened.</summary>
    Sub ForgetDialogs()
        DialogTimers.ForEach(Sub(timer) timer.Stop())
        DialogTimers.Clear()
    End Sub

    ''' <summary>Types each text into the next dialog's text or file name box, then presses its default button; a message is answered Yes.</summary>
    Sub Answer(ParamArray texts() As String)
        OnDialogs(texts.Select(AddressOf Typed).ToArray)
    End Sub

    Function Typed(text As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   Dim box = AllControls(dialog).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   If box Is Nothing Then
                       dialog.DialogResult = DialogResult.Yes
                   Else
                       box.Text = text
                       dialog.AcceptButton.PerformClick()
                   End If
               End Sub
    End Function

    Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Runs a menu command as a click on its item does.</summary>
    Sub Run(item As ToolStripItem)
        item.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Presses the button that shows the text.</summary>
    Sub Press(parent As Control, text As String)
        AllControls(parent).OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>Lets the window's messages flow, as the program's own loop does, until the condition holds or two seconds pass.</summary>
    Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim clock = Stopwatch.StartNew
        Do Until condition() OrElse clock.ElapsedMilliseconds > 2000
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return condition()
    End Function

    ''' <summary>Reads count frames from a provider and returns the mean of each channel.</summary>
    Function Levels(provider As ISampleProvider, frames As Integer) As Single()
        Dim channels = provider.WaveFormat.Channels
        Dim buffer(frames * channels - 1) As Single
        provider.Read(buffer, 0, buffer.Length)
        Return Enumerable.Range(0, channels).Select(Function(c) Enumerable.Range(0, frames).Average(Function(f) buffer(f * channels + c))).ToArray
    End Function
End Module
