Imports System.Windows.Forms
Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions
Imports DalnoVia.Utility
Imports System.IO.Path
Imports System.Diagnostics



Namespace InterfaceSystem
''' <summary>
''' Declares all the interface behaviors for the different situations (setup and reviewing, live and during-playback)
''' It provides the following subs :
''' * OpenTool(ToolType)
''' * EventPlaying(Evt, timebase) : Will be called by the engine when an event is played
''' * EventPreloaded(Evt, timebase)
''' * EventFinished(Evt, timebase)
''' </summary>
Module InterfaceSystem

#Region "Register components"
    ' Keeps a list of all the components in the interface system
    Private OpenedElements As New List(Of IInterfaceSystemComponent)
#End Region

#Region "Main Form"
    ''' <summary>
    ''' Stores the Form to which the interface communication ways should be directed.
    ''' </summary>
    Public MainForm As Form = Nothing
#End Region

#Region "General Editing Modes"


    Public Enum InterfaceMode
        Edit
        Live
    End Enum
    Private _mode As InterfaceMode = InterfaceMode.Edit
    Public Event InterfaceModeChanged(ByVal NewMode As InterfaceMode)
    ''' <summary>
    ''' When set, the event InterfaceModeChanged is raised
    ''' </summary>
    Friend Property Mode As InterfaceMode
        Get
            Return _mode
        End Get
        Set(ByVal value As InterfaceMode)
            ' The event is raised on every set, even when the value does not change.
            _mode = value
            RaiseEvent InterfaceModeChanged(value)
        End Set
    End Property

    Public Sub ToggleMode()
        ' Goes through Mode rather than _mode so that InterfaceModeChanged is raised.
        If _mode = InterfaceMode.Edit Then
            Mode = InterfaceMode.Live
        Else
            Mode = InterfaceMode.Edit
        End If
    End Sub
#End Region

#Region "Interface management"
    ''' <summary>
    ''' Opens a new tool
    ''' </summary>
    Public Sub OpenTool(ByVal ToolType As Type)
        Dim Obj As Object
        ' ToolType needs a parameterless constructor. It must also be a Form, for the cast below,
        ' and implement IInterfaceSystemComponent to go into OpenedElements.
        Obj = Activator.CreateInstance(ToolType)
        Obj.Show()
        AddHandler CType(Obj, Form).FormClosed, AddressOf ToolClosed
        OpenedElements.Add(Obj)
    End Sub

    Private Sub ToolClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Removed before Dispose so that updates never reach a disposed form.
        OpenedElements.Remove(sender)
        sender.Dispose()
    End Sub

    Public Sub CloseTool(ByVal sender As Object)

    End Sub

    ''' <summary>
    ''' Requests the InterfaceSystem to open the best form to edit the specifies object. The form will be notified of changes in the object.
    ''' </summary>
    Public Sub OpenEditor(ByVal ObjectToEdit As Object, Optional ByVal StartUpArgs As String = "")
        Debug.WriteLine("This function OpenEditor should be deprecated as all editors are now gonna be panels")

        'Test to find the type of editor !
        Dim Ed As Object
        ' The editor is late bound. Its type must expose EditedObject; a control is hosted in a form.
        Dim EdType = GetEditorTypeFor(ObjectToEdit)
        If EdType Is Nothing Then Exit Sub
        Ed = Activator.CreateInstance(EdType)
        Ed.EditedObject = ObjectToEdit
        Dim Host As Form = If(TypeOf Ed Is Form, Ed, New Form With {.Text = ObjectToEdit.Name, .Size = New Size(800, 300)})
        If Host IsNot Ed Then
            Ed.Dock = DockStyle.Fill
            Host.Controls.Add(Ed)
        End If
        Host.Show()
        If StartUpArgs <> "" Then
            ' Any exception thrown inside RunStartUp is swallowed here as well, not only a missing
            ' member.
            Try
                Ed.RunStartUp(StartUpArgs)
            Catch ex As Exception
                Debug.WriteLine("Error : Type " & Ed.GetType.ToString & " has no RunStartUp function to run args " & StartUpArgs)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens and returns the best control to edit the specifies object. The control will be notified of changes in the object.
    ''' </summary>
    Public Function OpenEditorPanel(ByVal ObjectToEdit As Object, Optional ByVal StartUpArgs As String = "") As Control
        'Test to find the type of editor !
        Dim Ed As Object
        ' EditedObject is set before RunStartUp, so start-up code can use it. The caller must host
        ' the returned control. An object without an editor gets none (Nothing).
        Dim EdType = GetEditorTypeFor(ObjectToEdit)
        If EdType Is Nothing Then Return Nothing
        Ed = Activator.CreateInstance(EdType)
        Ed.EditedObject = ObjectToEdit


        If StartUpArgs <> "" Then
            Try
                Ed.RunStartUp(StartUpArgs)
            Catch ex As Exception
                Debug.WriteLine("Error : Type " & Ed.GetType.ToString & " has no RunStartUp function to run args " & StartUpArgs)
            End Try
        End If

        Return Ed
    End Function

    ''' <summary>
    ''' Returns the type of WinForm that should be opened in order to edit the specifies object
    ''' </summary>
    Private Function GetEditorTypeFor(ByVal Obj As Object) As Type
        ' Types must match exactly, so subclasses get no editor. Other types return Nothing.
        Dim Ty As Type = Obj.GetType
        If Ty Is GetType(Engine.Evt) Then
            Return GetType(EventEditor)
        ElseIf Ty Is GetType(PlayAudio) Then
            Return GetType(PlayAudioUI)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Registers this component to receive updates from the Interface
    ''' </summary>
    Public Sub RegisterComponent(ByVal Component As IInterfaceSystemComponent)
        ' Duplicates are ignored, so each component gets each update once.
        If Not OpenedElements.Contains(Component) Then OpenedElements.Add(Component)
    End Sub

    ''' <summary>
    ''' Unregisters this component to receive updates from the Interface
    ''' </summary>
    Public Sub UnregisterComponent(ByVal Component As IInterfaceSystemComponent)
        If OpenedElements.Contains(Component) Then OpenedElements.Remove(Component)
    End Sub

    ''' <summary>
    ''' Returns if the given component is regsitered to the interface
    ''' </summary>
    Public Function IsComponentRegistered(Component As IInterfaceSystemComponent)
        Return OpenedElements.Contains(Component)
    End Function

#End Region

#Region "Window Management"
    ''' <summary>
    ''' Opens a ToolType window as a dialog (for setup)
    ''' </summary>
    Public Sub OpenSetupTool(ByVal ToolType As Type)
        Dim Obj As Object
        Obj = Activator.CreateInstance(ToolType)
        ' Blocks until the dialog closes. The tool is not registered, so it gets no live or
        ' modification updates.
        Obj.ShowDialog()
    End Sub
#End Region

#Region "Updating on playback status"

    Public Function GenerateGlobalStatus(ByVal time As ULong) As String
        Dim Status As String = ""
        ' With nothing playing, the status is "Ready". With several events playing, each gets a
        ' short entry and the entries are joined with " | ".
        If PlayingEvents.Count > 0 Then
            For Each OnePlayingEvent In PlayingEvents
                Dim lp As EventLooper = GetLoopStatusForEvent(OnePlayingEvent)
                If PlayingEvents.Count > 1 Then
                    'Multiple events are playing !
                    If Status <> "" Then Status = Status & " | "
                    ' A finite loop whose looper is not found yet shows its end, as a last pass
                    ' does.
                    If OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.EndCurrentEventIfLooped Or OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.DontLoop OrElse (Not (OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.LoopInfinite) AndAlso (lp Is Nothing OrElse lp.CurrentLoopNumber = lp.NumberOfLoops)) Then
                        Status = Status & "End " & OnePlayingEvent.Evt.Name & " " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    ElseIf OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.LoopInfinite Then
                        Status = Status & "Next " & OnePlayingEvent.Evt.Name & " " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    Else
                        ' + binds tighter than &, so 1 is added as a number: CurrentLoopNumber 1
                        ' with NumberOfLoops 3 shows "2/3".
                        Status = Status & OnePlayingEvent.Evt.Name & " " & lp.CurrentLoopNumber + 1 & "/" & lp.NumberOfLoops & " " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    End If
                Else
                    If OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.EndCurrentEventIfLooped Or OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.DontLoop OrElse (Not (OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.LoopInfinite) AndAlso (lp Is Nothing OrElse lp.CurrentLoopNumber = lp.NumberOfLoops)) Then
                        Status = Status & "End of Event " & OnePlayingEvent.Evt.Name & " in " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    ElseIf OnePlayingEvent.Evt.LoopEvent = Evt.LoopMode.LoopInfinite Then
                        Status = Status & "Next " & OnePlayingEvent.Evt.Name & " in " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    Else
                        Status = Status & "Loop " & lp.CurrentLoopNumber + 1 & "/" & lp.NumberOfLoops & " of " & OnePlayingEvent.Evt.Name & " in " & Utils.GetTimeAsString(CLng(Math.Abs(OnePlayingEvent.Evt.PlaybackInfo.PlayEndAt - time)), False) & "s"
                    End If
                End If
            Next
        Else
            Status = "Ready"
        End If
        Return Status
    End Function

    ''' <summary>
    ''' Updates the playing thread status report.
    ''' </summary>
    Public Function GenerateEventStatus(ByVal time As ULong) As String
        Dim Status As String = ""
        Dim WaitingActionsCount As Integer = 0
        Dim PlayingActionsCount As Integer = 0

        For Each t In PlayingEvents
            For Each Ac In t.ActionsInstances
                Select Case Ac.Status(time)
                    Case EventPlayingInstance.StatusOfPlaying.NotYetStarted : WaitingActionsCount += 1
                    Case EventPlayingInstance.StatusOfPlaying.InPreRoll, EventPlayingInstance.StatusOfPlaying.Playing, EventPlayingInstance.StatusOfPlaying.InPostRoll : PlayingActionsCount += 1
                End Select
            Next
        Next

        Status = PlayingActionsCount & " actions playing, " & WaitingActionsCount & " ready"

        Return Status
    End Function

    Public Function GenerateCuesText(ByVal time As ULong) As ColoredText
        Dim NextCue As Cue = Nothing
        Dim EventOfNextCue As Evt = Nothing

        For Each Evt In PlayingEvents
            For Each Cue In Evt.Evt.AllCues
                ' time - PlayAt gives the position inside the event, and cues are compared by
                ' absolute time (Position + PlayAt). Exit For keeps only the first cue of each
                ' event that passes, so the order of AllCues decides which of its cues competes.
                If Cue.Position > time - Evt.PlaybackInfo.PlayAt And (NextCue Is Nothing OrElse Cue.Position + Evt.PlaybackInfo.PlayAt < NextCue.Position + EventOfNextCue.PlaybackInfo.PlayAt) Then
                    NextCue = Cue
                    EventOfNextCue = Evt.Evt
                    Exit For
                End If
            Next
        Next

        If NextCue IsNot Nothing Then
            ' With several events playing, only the cue name is shown. With one event, the text is
            ' "event / cue".
            If PlayingEvents.Count > 1 Then
                Return New ColoredText(NextCue.Color, NextCue.Name & " in " & Utils.GetTimeAsString(CLng(Math.Abs(NextCue.Position + EventOfNextCue.PlaybackInfo.PlayAt - time)), False) & "s")
            Else
                Return New ColoredText(NextCue.Color, EventOfNextCue.Name & " / " & NextCue.Name & " in " & Utils.GetTimeAsString(CLng(Math.Abs(NextCue.Position + EventOfNextCue.PlaybackInfo.PlayAt - time)), False) & "s")
            End If
        Else
            ' Nothing means no upcoming cue, and callers must handle it.
            Return Nothing
        End If
    End Function

#End Region

#Region "Calls from Engine"
    ''' <summary>
    ''' Called by engine when an event is starting
    ''' </summary>
    Public Sub EventPlaying(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)
        ' Invoke blocks the engine thread until the UI handler returns. MainForm must already be
        ' set, because there is no Nothing check here.
        MainForm.Invoke(New EventPlaying_ToMainThread(AddressOf EventPlaying_OnMainThread), Evt, timebase)
    End Sub
    Private Delegate Sub EventPlaying_ToMainThread(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)
    Private Sub EventPlaying_OnMainThread(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)

    End Sub


    Public Sub EventPreloaded(ByVal Evt As Evt, ByVal timebase As ULong)
        MainForm.Invoke(New EventPreloaded_ToMainThread(AddressOf EventPreloaded_OnMainThread), Evt, timebase)
    End Sub
    Private Delegate Sub EventPreloaded_ToMainThread(ByVal Evt As Evt, ByVal timebase As ULong)
    Private Sub EventPreloaded_OnMainThread(ByVal Evt As Evt, ByVal timebase As ULong)

    End Sub

    ''' <summary>
    ''' Called by engine when an event is finished
    ''' </summary>
    Public Sub EventFinished(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)
        MainForm.Invoke(New EventFinished_ToMainThread(AddressOf EventFinished_OnMainThread), Evt, timebase)
    End Sub
    Private Delegate Sub EventFinished_ToMainThread(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)
    Private Sub EventFinished_OnMainThread(ByVal Evt As EventPlayingInstance, ByVal timebase As ULong)

    End Sub

    ''' <summary>
    ''' Called by engine when a thread is playing - Must be called in average 30 times per second
    ''' </summary>
    Public Sub Refresh(ByVal time As ULong)
        ' Called before the main form exists, or while it is closing, this frame is dropped
        ' instead of throwing on the engine thread.
        If MainForm Is Nothing Then Exit Sub
        Try
            MainForm.Invoke(New Refresh_ToMainThread(AddressOf Refresh_OnMainThread), time)
        Catch
            Exit Sub
        End Try
    End Sub

    Private Delegate Sub Refresh_ToMainThread(ByVal time As ULong)
    Private Sub Refresh_OnMainThread(ByVal time As ULong)
        ' The status is read once per refresh and shared by all components.
        Dim EngineStatus As EngineStatus = Engine.Engine.WhatsHappening
        ' Components must not register or unregister during this callback. Changing the list
        ' inside For Each throws InvalidOperationException.
        For Each Ref As IInterfaceSystemComponent In OpenedElements
            If Ref.ReceiveLiveInterfaceUpdates Then Ref.RefreshLiveInterface(EngineStatus)
        Next
    End Sub

    ''' <summary>
    ''' Sends a modification to be accounted
    ''' </summary>
    Public Sub ModificationDone(ByVal modif As Editor.Modifications.Modification)
        If MainForm Is Nothing Then Exit Sub
        Try
            MainForm.Invoke(New ModificationDone_ToMainThread(AddressOf ModificationDone_OnMainThread), modif)
        Catch

            Exit Sub
        End Try
    End Sub
    Private Delegate Sub ModificationDone_ToMainThread(ByVal modif As Editor.Modifications.Modification)
    Private Sub ModificationDone_OnMainThread(ByVal modif As Editor.Modifications.Modification)
        ' Same rule as the live refresh: the list must not change while components handle the
        ' modification.
        For Each Ref As IInterfaceSystemComponent In OpenedElements
            If Ref.ReceiveModificationsUpdates Then Ref.ModificationDone(modif)
        Next
    End Sub


    ''' <summary>
    ''' Written only on the UI thread through Invoke, and keyed by meter instance.
    ''' </summary>
    Private VuVals As New Dictionary(Of NAudio.Wave.SampleProviders.MeteringSampleProvider, Single())
    ''' <summary>
    ''' Called during playback to retrieve the level for the specified meter
    ''' </summary>
    Public Function VuMeterValues(ByVal Meters As NAudio.Wave.SampleProviders.MeteringSampleProvider) As Single()
        If VuVals.ContainsKey(Meters) Then
            Return VuVals.Item(Meters)
        Else
            ' A meter with no report yet gets a one-element array holding 0.
            Return New Single(0) {}
        End If
    End Function

    Public Sub GatherVuMeterInformation(sender As NAudio.Wave.SampleProviders.MeteringSampleProvider, e As NAudio.Wave.SampleProviders.StreamVolumeEventArgs)
        If MainForm Is Nothing Then Exit Sub
        Try
            MainForm.BeginInvoke(New GatherVuMeterInformation_ToMainThread(AddressOf GatherVuMeterInformation_OnMainThread), sender, e)
        Catch
            ' Sometime, Mainform.Invoke can throw an exception if the user just closed the interface 
            Exit Sub
        End Try
    End Sub
    Private Delegate Sub GatherVuMeterInformation_ToMainThread(sender As NAudio.Wave.SampleProviders.MeteringSampleProvider, e As NAudio.Wave.SampleProviders.StreamVolumeEventArgs)
    Private Sub GatherVuMeterInformation_OnMainThread(sender As NAudio.Wave.SampleProviders.MeteringSampleProvider, e As NAudio.Wave.SampleProviders.StreamVolumeEventArgs)
        If VuVals.ContainsKey(sender) Then
            ' Each report replaces the previous one, so readers see the peaks from the latest
            ' callback only.
            VuVals(sender) = e.MaxSampleValues
        Else
            VuVals.Add(sender, e.MaxSampleValues)
        End If
    End Sub
#End Region
End Module
End Namespace
