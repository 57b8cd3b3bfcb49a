Partial Class Main
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWithWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFromWorkspaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageListToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenRecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageListToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReopenLastProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevertToSavedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsTemplateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentVersion1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProjectNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ExportProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompileProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProjectSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectSideNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectTeamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditSelectedElementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateElementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateElementAsReferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteElementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkForReviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReachToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventsListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditEventsListsOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefineAsTheStarterListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContinuousModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewEventBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewEventAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateEventAsReferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToAnotherEventsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToAnotherEventsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DefineAsNextLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditEventsOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewActionBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewActionAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateActionAsReferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToPreviousEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToNextEventToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToAnotherEventsListToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToAnotherEventsListToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyAsStarterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditActionsOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreloadSelectedActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerformSelectedActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AudioInputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioRecordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.VideoInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoRecordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MIDIInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIDIOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIDIPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIDIRecordersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.OSCPlayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DMXPlayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.HTTPDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemainingScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemainingCuesScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectRecorderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimecodeSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioSignalGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomVuMeterWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomVuMeterHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimelinesEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComputerMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeEngineBenchmarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestingModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DualModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScriptSideNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeleprompterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopwatchToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WizardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchCreatorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.EventsPlayingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevicesStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevicesControlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaPlaybackStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarningsErrorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedMixerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedSamplerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedMiscEventsStarterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedLightningControlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedVideoPlaybackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkspacesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanicSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventAndActionIconsEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SnapshotsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.DalnoViaNetworkInterconnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomisableInterfacesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PluginsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimecodeSyncToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MacrosTemplatesCustomMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MappingToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MappingStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimerMappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimecodeMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandlineMappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyboardMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MousePenTabletMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSystemFlagMappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MIDIOSCMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NDIMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OSCMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DMXMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RawHIDMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebSocketControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebHookMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpoutSyphonMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SACNMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeensyAndroidSerialInputMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLWebpageAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotificationTrayButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetTheLiveStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LockEditionWhenLiveHasStartedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveEditionHistoryWithProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.SoftwareSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowInTopMostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetWindowOpacityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.FilterActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowOnlySoundrelatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOnlyVideorelatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOnlyLightsrelatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedFilteringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondaryViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColumnsEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomaticallyResizeColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowEventActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowEditorsWhenAddedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowSummedRollValuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoScrollWhileInLiveModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZebraListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideTheRibbonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideTheListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.CustomEditRibbonButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FixRibbonHeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowThousandthsOfSecondToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiveRibbonSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchInMenusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.RecentSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickstartGuidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SharingPlatformToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportABugNewIdeaOrSuggestionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateSystemReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorizationLicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.editmodebtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.status = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaMissingOnAction141ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventsListsSelectorMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MiscellaneousEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BPM44ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetTempoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetFromAudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetFromMIDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.EventListViewer1 = New DalnoVia.EventListViewer()
        Me.LiveRibbon1 = New DalnoVia.LiveRibbon()
        Me.Actioncreator1 = New DalnoVia.actioncreator()
        Me.ColorPaletteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectToolStripMenuItem, Me.EditToolStripMenuItem, Me.EventsListsToolStripMenuItem, Me.EventToolStripMenuItem, Me.ActionToolStripMenuItem, Me.DevicesToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.AdvancedToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem, Me.editmodebtn, Me.status, Me.EventsListsSelectorMenu, Me.CustomMenuToolStripMenuItem, Me.BPM44ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1284, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.NewWithWizardToolStripMenuItem, Me.NewFromWorkspaceToolStripMenuItem, Me.ToolStripSeparator1, Me.OpenToolStripMenuItem, Me.OpenRecentToolStripMenuItem, Me.ReopenLastProjectToolStripMenuItem, Me.RevertToSavedToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SaveAsTemplateToolStripMenuItem1, Me.SaveAsBackupToolStripMenuItem, Me.CurrentVersion1ToolStripMenuItem, Me.ToolStripSeparator12, Me.ProjectNameToolStripMenuItem, Me.ToolStripTextBox1, Me.ExportProjectToolStripMenuItem, Me.CompileProjectToolStripMenuItem, Me.PrintProjectToolStripMenuItem, Me.ToolStripSeparator32, Me.ProjectSettingsToolStripMenuItem, Me.ProjectSideNotesToolStripMenuItem, Me.ProjectTeamToolStripMenuItem, Me.ToolStripSeparator15, Me.QuitToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.ProjectToolStripMenuItem.Text = "Project"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.NewToolStripMenuItem.Text = "New"
        Me.NewToolStripMenuItem.ToolTipText = "Start a new project"
        '
        'NewWithWizardToolStripMenuItem
        '
        Me.NewWithWizardToolStripMenuItem.Name = "NewWithWizardToolStripMenuItem"
        Me.NewWithWizardToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.NewWithWizardToolStripMenuItem.Text = "New with Wizard"
        '
        'NewFromWorkspaceToolStripMenuItem
        '
        Me.NewFromWorkspaceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageListToolStripMenuItem2, Me.ToolStripSeparator24})
        Me.NewFromWorkspaceToolStripMenuItem.Name = "NewFromWorkspaceToolStripMenuItem"
        Me.NewFromWorkspaceToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.NewFromWorkspaceToolStripMenuItem.Text = "New from template"
        Me.NewFromWorkspaceToolStripMenuItem.ToolTipText = "Start a new project using a template you've made earlier"
        '
        'ManageListToolStripMenuItem2
        '
        Me.ManageListToolStripMenuItem2.Name = "ManageListToolStripMenuItem2"
        Me.ManageListToolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.ManageListToolStripMenuItem2.Text = "Manage List"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(135, 6)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        Me.OpenToolStripMenuItem.ToolTipText = "Open a project"
        '
        'OpenRecentToolStripMenuItem
        '
        Me.OpenRecentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageListToolStripMenuItem1, Me.ToolStripSeparator23})
        Me.OpenRecentToolStripMenuItem.Name = "OpenRecentToolStripMenuItem"
        Me.OpenRecentToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.OpenRecentToolStripMenuItem.Text = "Open Recent"
        '
        'ManageListToolStripMenuItem1
        '
        Me.ManageListToolStripMenuItem1.Name = "ManageListToolStripMenuItem1"
        Me.ManageListToolStripMenuItem1.Size = New System.Drawing.Size(138, 22)
        Me.ManageListToolStripMenuItem1.Text = "Manage List"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(135, 6)
        '
        'ReopenLastProjectToolStripMenuItem
        '
        Me.ReopenLastProjectToolStripMenuItem.Checked = My.MySettings.Default.ReOpenLastProject
        Me.ReopenLastProjectToolStripMenuItem.CheckOnClick = True
        Me.ReopenLastProjectToolStripMenuItem.Name = "ReopenLastProjectToolStripMenuItem"
        Me.ReopenLastProjectToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ReopenLastProjectToolStripMenuItem.Text = "Reopen last project"
        Me.ReopenLastProjectToolStripMenuItem.ToolTipText = "Defines if DalnoVia automatically reloads the last used project on startup"
        '
        'RevertToSavedToolStripMenuItem
        '
        Me.RevertToSavedToolStripMenuItem.Name = "RevertToSavedToolStripMenuItem"
        Me.RevertToSavedToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.RevertToSavedToolStripMenuItem.Text = "Revert to Saved"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ImportToolStripMenuItem.Text = "Import / Merge"
        Me.ImportToolStripMenuItem.ToolTipText = "Import data from another project or file"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        Me.SaveToolStripMenuItem.ToolTipText = "Save the current project"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        Me.SaveAsToolStripMenuItem.ToolTipText = "Save the current project under a new filepath"
        '
        'SaveAsTemplateToolStripMenuItem1
        '
        Me.SaveAsTemplateToolStripMenuItem1.Name = "SaveAsTemplateToolStripMenuItem1"
        Me.SaveAsTemplateToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.SaveAsTemplateToolStripMenuItem1.Text = "Save As Template"
        Me.SaveAsTemplateToolStripMenuItem1.ToolTipText = "Save the current project as a template to use it later"
        '
        'SaveAsBackupToolStripMenuItem
        '
        Me.SaveAsBackupToolStripMenuItem.Name = "SaveAsBackupToolStripMenuItem"
        Me.SaveAsBackupToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveAsBackupToolStripMenuItem.Text = "Save As Backup"
        '
        'CurrentVersion1ToolStripMenuItem
        '
        Me.CurrentVersion1ToolStripMenuItem.Name = "CurrentVersion1ToolStripMenuItem"
        Me.CurrentVersion1ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CurrentVersion1ToolStripMenuItem.Text = "Current Version : 1"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(179, 6)
        '
        'ProjectNameToolStripMenuItem
        '
        Me.ProjectNameToolStripMenuItem.Enabled = False
        Me.ProjectNameToolStripMenuItem.Name = "ProjectNameToolStripMenuItem"
        Me.ProjectNameToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ProjectNameToolStripMenuItem.Text = "Project Name :"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        '
        'ExportProjectToolStripMenuItem
        '
        Me.ExportProjectToolStripMenuItem.Name = "ExportProjectToolStripMenuItem"
        Me.ExportProjectToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ExportProjectToolStripMenuItem.Text = "Export Project"
        Me.ExportProjectToolStripMenuItem.ToolTipText = "Gather all the files needed to run a project in a folder to make it transportable"
        '
        'CompileProjectToolStripMenuItem
        '
        Me.CompileProjectToolStripMenuItem.Name = "CompileProjectToolStripMenuItem"
        Me.CompileProjectToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.CompileProjectToolStripMenuItem.Text = "Compile Project"
        '
        'PrintProjectToolStripMenuItem
        '
        Me.PrintProjectToolStripMenuItem.Name = "PrintProjectToolStripMenuItem"
        Me.PrintProjectToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintProjectToolStripMenuItem.Text = "Print Project"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(179, 6)
        '
        'ProjectSettingsToolStripMenuItem
        '
        Me.ProjectSettingsToolStripMenuItem.Name = "ProjectSettingsToolStripMenuItem"
        Me.ProjectSettingsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ProjectSettingsToolStripMenuItem.Text = "Project Settings"
        Me.ProjectSettingsToolStripMenuItem.ToolTipText = "Open the Project Settings Window to edit miscellaneous options"
        '
        'ProjectSideNotesToolStripMenuItem
        '
        Me.ProjectSideNotesToolStripMenuItem.Name = "ProjectSideNotesToolStripMenuItem"
        Me.ProjectSideNotesToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ProjectSideNotesToolStripMenuItem.Text = "Project Side Notes"
        '
        'ProjectTeamToolStripMenuItem
        '
        Me.ProjectTeamToolStripMenuItem.Name = "ProjectTeamToolStripMenuItem"
        Me.ProjectTeamToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ProjectTeamToolStripMenuItem.Text = "Project Team"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(179, 6)
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        Me.QuitToolStripMenuItem.ToolTipText = "Exit Dalmeza DalnoVia"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.RepeatToolStripMenuItem, Me.UndoHistoryToolStripMenuItem, Me.ToolStripSeparator37, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator38, Me.EditSelectedElementToolStripMenuItem, Me.DuplicateElementToolStripMenuItem, Me.DuplicateElementAsReferenceToolStripMenuItem, Me.DeleteElementToolStripMenuItem, Me.ToolStripSeparator35, Me.MarkForReviewToolStripMenuItem, Me.ToolStripSeparator39, Me.FindReplaceToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.ReachToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'RepeatToolStripMenuItem
        '
        Me.RepeatToolStripMenuItem.Name = "RepeatToolStripMenuItem"
        Me.RepeatToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.RepeatToolStripMenuItem.Text = "Repeat"
        '
        'UndoHistoryToolStripMenuItem
        '
        Me.UndoHistoryToolStripMenuItem.Name = "UndoHistoryToolStripMenuItem"
        Me.UndoHistoryToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.UndoHistoryToolStripMenuItem.Text = "Undo History"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(290, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Enabled = False
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Enabled = False
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Enabled = False
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(290, 6)
        '
        'EditSelectedElementToolStripMenuItem
        '
        Me.EditSelectedElementToolStripMenuItem.Enabled = False
        Me.EditSelectedElementToolStripMenuItem.Name = "EditSelectedElementToolStripMenuItem"
        Me.EditSelectedElementToolStripMenuItem.ShortcutKeyDisplayString = "Return"
        Me.EditSelectedElementToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.EditSelectedElementToolStripMenuItem.Text = "Edit Selected Element"
        '
        'DuplicateElementToolStripMenuItem
        '
        Me.DuplicateElementToolStripMenuItem.Enabled = False
        Me.DuplicateElementToolStripMenuItem.Name = "DuplicateElementToolStripMenuItem"
        Me.DuplicateElementToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DuplicateElementToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.DuplicateElementToolStripMenuItem.Text = "Duplicate Element"
        '
        'DuplicateElementAsReferenceToolStripMenuItem
        '
        Me.DuplicateElementAsReferenceToolStripMenuItem.Enabled = False
        Me.DuplicateElementAsReferenceToolStripMenuItem.Name = "DuplicateElementAsReferenceToolStripMenuItem"
        Me.DuplicateElementAsReferenceToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DuplicateElementAsReferenceToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.DuplicateElementAsReferenceToolStripMenuItem.Text = "Duplicate Element As Starter"
        '
        'DeleteElementToolStripMenuItem
        '
        Me.DeleteElementToolStripMenuItem.Enabled = False
        Me.DeleteElementToolStripMenuItem.Name = "DeleteElementToolStripMenuItem"
        Me.DeleteElementToolStripMenuItem.ShortcutKeyDisplayString = "Del"
        Me.DeleteElementToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteElementToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.DeleteElementToolStripMenuItem.Text = "Delete Element"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(290, 6)
        '
        'MarkForReviewToolStripMenuItem
        '
        Me.MarkForReviewToolStripMenuItem.Name = "MarkForReviewToolStripMenuItem"
        Me.MarkForReviewToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.MarkForReviewToolStripMenuItem.Text = "Mark for review"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(290, 6)
        '
        'FindReplaceToolStripMenuItem
        '
        Me.FindReplaceToolStripMenuItem.Name = "FindReplaceToolStripMenuItem"
        Me.FindReplaceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindReplaceToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.FindReplaceToolStripMenuItem.Text = "Finder"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ReachToolStripMenuItem
        '
        Me.ReachToolStripMenuItem.Name = "ReachToolStripMenuItem"
        Me.ReachToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.ReachToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ReachToolStripMenuItem.Text = "Reach"
        '
        'EventsListsToolStripMenuItem
        '
        Me.EventsListsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem1, Me.RenameToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.DuplicateToolStripMenuItem1, Me.ToolStripSeparator25, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem1, Me.SaveAsTemplateToolStripMenuItem, Me.OpenTemplateToolStripMenuItem, Me.ToolStripSeparator26, Me.EditEventsListsOrderToolStripMenuItem, Me.DefineAsTheStarterListToolStripMenuItem, Me.ContinuousModeToolStripMenuItem})
        Me.EventsListsToolStripMenuItem.Name = "EventsListsToolStripMenuItem"
        Me.EventsListsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.EventsListsToolStripMenuItem.Text = "Event List"
        '
        'NewToolStripMenuItem1
        '
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        Me.NewToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.NewToolStripMenuItem1.Text = "New"
        Me.NewToolStripMenuItem1.ToolTipText = "Add a new Event List"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Enabled = False
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        Me.RenameToolStripMenuItem.ToolTipText = "Rename the currently selected Event List"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Enabled = False
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.DeleteToolStripMenuItem.ToolTipText = "Remove the currently selected Event List"
        '
        'DuplicateToolStripMenuItem1
        '
        Me.DuplicateToolStripMenuItem1.Name = "DuplicateToolStripMenuItem1"
        Me.DuplicateToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.DuplicateToolStripMenuItem1.Text = "Duplicate"
        Me.DuplicateToolStripMenuItem1.ToolTipText = "Duplicate the currently selected Event List"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(197, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        Me.ExportToolStripMenuItem.ToolTipText = "Export the currently selected Event List to a file to use it in other projects"
        '
        'ImportToolStripMenuItem1
        '
        Me.ImportToolStripMenuItem1.Name = "ImportToolStripMenuItem1"
        Me.ImportToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.ImportToolStripMenuItem1.Text = "Import"
        Me.ImportToolStripMenuItem1.ToolTipText = "Import an Event List from a file generated using the Export functionnality"
        '
        'SaveAsTemplateToolStripMenuItem
        '
        Me.SaveAsTemplateToolStripMenuItem.Name = "SaveAsTemplateToolStripMenuItem"
        Me.SaveAsTemplateToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.SaveAsTemplateToolStripMenuItem.Text = "Save As Template"
        Me.SaveAsTemplateToolStripMenuItem.ToolTipText = "Save the currently selected Event List in the Templates Folder"
        '
        'OpenTemplateToolStripMenuItem
        '
        Me.OpenTemplateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageListToolStripMenuItem, Me.ToolStripSeparator22})
        Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
        Me.OpenTemplateToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.OpenTemplateToolStripMenuItem.Text = "Open Template"
        '
        'ManageListToolStripMenuItem
        '
        Me.ManageListToolStripMenuItem.Name = "ManageListToolStripMenuItem"
        Me.ManageListToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ManageListToolStripMenuItem.Text = "Manage List"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(135, 6)
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(197, 6)
        '
        'EditEventsListsOrderToolStripMenuItem
        '
        Me.EditEventsListsOrderToolStripMenuItem.Name = "EditEventsListsOrderToolStripMenuItem"
        Me.EditEventsListsOrderToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.EditEventsListsOrderToolStripMenuItem.Text = "Edit Event Lists Order"
        '
        'DefineAsTheStarterListToolStripMenuItem
        '
        Me.DefineAsTheStarterListToolStripMenuItem.Name = "DefineAsTheStarterListToolStripMenuItem"
        Me.DefineAsTheStarterListToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DefineAsTheStarterListToolStripMenuItem.Text = "Define as the Starter List"
        Me.DefineAsTheStarterListToolStripMenuItem.ToolTipText = "Mark this List as the one that is displayed when the project is loaded"
        '
        'ContinuousModeToolStripMenuItem
        '
        Me.ContinuousModeToolStripMenuItem.Name = "ContinuousModeToolStripMenuItem"
        Me.ContinuousModeToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ContinuousModeToolStripMenuItem.Text = "Continuous Mode"
        Me.ContinuousModeToolStripMenuItem.ToolTipText = "If checked, this EventList will preload the next event automatically when you run " &
    "the previous one."
        '
        'EventToolStripMenuItem
        '
        Me.EventToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewEventToolStripMenuItem, Me.NewEventBeforeToolStripMenuItem, Me.NewEventAfterToolStripMenuItem, Me.BatchNewToolStripMenuItem, Me.ToolStripSeparator27, Me.EditEventToolStripMenuItem, Me.DuplicateEventToolStripMenuItem, Me.DuplicateEventAsReferenceToolStripMenuItem, Me.DeleteEventToolStripMenuItem, Me.ToolStripSeparator28, Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem, Me.ToolStripSeparator29, Me.CopyToAnotherEventsListToolStripMenuItem, Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem, Me.MoveToAnotherEventsListToolStripMenuItem, Me.ToolStripSeparator6, Me.DefineAsNextLineToolStripMenuItem, Me.EditEventsOrderToolStripMenuItem})
        Me.EventToolStripMenuItem.Name = "EventToolStripMenuItem"
        Me.EventToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.EventToolStripMenuItem.Text = "Event"
        '
        'NewEventToolStripMenuItem
        '
        Me.NewEventToolStripMenuItem.Name = "NewEventToolStripMenuItem"
        Me.NewEventToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.NewEventToolStripMenuItem.Text = "New Event"
        '
        'NewEventBeforeToolStripMenuItem
        '
        Me.NewEventBeforeToolStripMenuItem.Enabled = False
        Me.NewEventBeforeToolStripMenuItem.Name = "NewEventBeforeToolStripMenuItem"
        Me.NewEventBeforeToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.NewEventBeforeToolStripMenuItem.Text = "New Event Before"
        '
        'NewEventAfterToolStripMenuItem
        '
        Me.NewEventAfterToolStripMenuItem.Enabled = False
        Me.NewEventAfterToolStripMenuItem.Name = "NewEventAfterToolStripMenuItem"
        Me.NewEventAfterToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.NewEventAfterToolStripMenuItem.Text = "New Event After"
        '
        'BatchNewToolStripMenuItem
        '
        Me.BatchNewToolStripMenuItem.Name = "BatchNewToolStripMenuItem"
        Me.BatchNewToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.BatchNewToolStripMenuItem.Text = "Batch New"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(261, 6)
        '
        'EditEventToolStripMenuItem
        '
        Me.EditEventToolStripMenuItem.Enabled = False
        Me.EditEventToolStripMenuItem.Name = "EditEventToolStripMenuItem"
        Me.EditEventToolStripMenuItem.ShortcutKeyDisplayString = "Return"
        Me.EditEventToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.EditEventToolStripMenuItem.Text = "Edit Event"
        '
        'DuplicateEventToolStripMenuItem
        '
        Me.DuplicateEventToolStripMenuItem.Enabled = False
        Me.DuplicateEventToolStripMenuItem.Name = "DuplicateEventToolStripMenuItem"
        Me.DuplicateEventToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+D"
        Me.DuplicateEventToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.DuplicateEventToolStripMenuItem.Text = "Duplicate Event"
        Me.DuplicateEventToolStripMenuItem.ToolTipText = "Create a copy of the selected line to use it twice"
        '
        'DuplicateEventAsReferenceToolStripMenuItem
        '
        Me.DuplicateEventAsReferenceToolStripMenuItem.Enabled = False
        Me.DuplicateEventAsReferenceToolStripMenuItem.Name = "DuplicateEventAsReferenceToolStripMenuItem"
        Me.DuplicateEventAsReferenceToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.DuplicateEventAsReferenceToolStripMenuItem.Text = "Duplicate Event as Starter"
        '
        'DeleteEventToolStripMenuItem
        '
        Me.DeleteEventToolStripMenuItem.Enabled = False
        Me.DeleteEventToolStripMenuItem.Name = "DeleteEventToolStripMenuItem"
        Me.DeleteEventToolStripMenuItem.ShortcutKeyDisplayString = "Del"
        Me.DeleteEventToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.DeleteEventToolStripMenuItem.Text = "Delete Event"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(261, 6)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Enabled = False
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move Up"
        Me.MoveUpToolStripMenuItem.ToolTipText = "Move the selected element 1 line up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Enabled = False
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move Down"
        Me.MoveDownToolStripMenuItem.ToolTipText = "Move the selected element 1 line down"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(261, 6)
        '
        'CopyToAnotherEventsListToolStripMenuItem
        '
        Me.CopyToAnotherEventsListToolStripMenuItem.Enabled = False
        Me.CopyToAnotherEventsListToolStripMenuItem.Name = "CopyToAnotherEventsListToolStripMenuItem"
        Me.CopyToAnotherEventsListToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CopyToAnotherEventsListToolStripMenuItem.Text = "Copy to another Event List"
        '
        'CopyAsReferenceToAnotherEventsListToolStripMenuItem
        '
        Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem.Enabled = False
        Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem.Name = "CopyAsReferenceToAnotherEventsListToolStripMenuItem"
        Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CopyAsReferenceToAnotherEventsListToolStripMenuItem.Text = "Copy as Starter to another Event List"
        '
        'MoveToAnotherEventsListToolStripMenuItem
        '
        Me.MoveToAnotherEventsListToolStripMenuItem.Enabled = False
        Me.MoveToAnotherEventsListToolStripMenuItem.Name = "MoveToAnotherEventsListToolStripMenuItem"
        Me.MoveToAnotherEventsListToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MoveToAnotherEventsListToolStripMenuItem.Text = "Move to another Event List"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(261, 6)
        '
        'DefineAsNextLineToolStripMenuItem
        '
        Me.DefineAsNextLineToolStripMenuItem.Enabled = False
        Me.DefineAsNextLineToolStripMenuItem.Name = "DefineAsNextLineToolStripMenuItem"
        Me.DefineAsNextLineToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.DefineAsNextLineToolStripMenuItem.Text = "Define as next event"
        Me.DefineAsNextLineToolStripMenuItem.ToolTipText = "in Live Mode, set the selected line as the next played file"
        '
        'EditEventsOrderToolStripMenuItem
        '
        Me.EditEventsOrderToolStripMenuItem.Name = "EditEventsOrderToolStripMenuItem"
        Me.EditEventsOrderToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.EditEventsOrderToolStripMenuItem.Text = "Edit Events Order"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewActionBeforeToolStripMenuItem, Me.NewActionAfterToolStripMenuItem, Me.ToolStripSeparator10, Me.EditActionToolStripMenuItem, Me.DuplicateActionToolStripMenuItem, Me.DuplicateActionAsReferenceToolStripMenuItem, Me.DeleteActionToolStripMenuItem, Me.ToolStripSeparator20, Me.MoveUpToolStripMenuItem1, Me.MoveDownToolStripMenuItem1, Me.MoveToPreviousEventToolStripMenuItem, Me.MoveToNextEventToolStripMenuItem, Me.ToolStripSeparator21, Me.CopyToAnotherEventsListToolStripMenuItem1, Me.MoveToAnotherEventsListToolStripMenuItem1, Me.ToolStripSeparator30, Me.CopyAsStarterToolStripMenuItem, Me.ToolStripSeparator16, Me.EditActionsOrderToolStripMenuItem, Me.ToolStripSeparator36, Me.PreloadSelectedActionToolStripMenuItem, Me.PerformSelectedActionToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ActionToolStripMenuItem.Text = "Action"
        '
        'NewActionBeforeToolStripMenuItem
        '
        Me.NewActionBeforeToolStripMenuItem.Name = "NewActionBeforeToolStripMenuItem"
        Me.NewActionBeforeToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.NewActionBeforeToolStripMenuItem.Text = "New Action Before"
        '
        'NewActionAfterToolStripMenuItem
        '
        Me.NewActionAfterToolStripMenuItem.Name = "NewActionAfterToolStripMenuItem"
        Me.NewActionAfterToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.NewActionAfterToolStripMenuItem.Text = "New Action After"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(240, 6)
        '
        'EditActionToolStripMenuItem
        '
        Me.EditActionToolStripMenuItem.Enabled = False
        Me.EditActionToolStripMenuItem.Name = "EditActionToolStripMenuItem"
        Me.EditActionToolStripMenuItem.ShortcutKeyDisplayString = "Return"
        Me.EditActionToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.EditActionToolStripMenuItem.Text = "Edit Action"
        '
        'DuplicateActionToolStripMenuItem
        '
        Me.DuplicateActionToolStripMenuItem.Enabled = False
        Me.DuplicateActionToolStripMenuItem.Name = "DuplicateActionToolStripMenuItem"
        Me.DuplicateActionToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+D"
        Me.DuplicateActionToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DuplicateActionToolStripMenuItem.Text = "Duplicate Action"
        '
        'DuplicateActionAsReferenceToolStripMenuItem
        '
        Me.DuplicateActionAsReferenceToolStripMenuItem.Enabled = False
        Me.DuplicateActionAsReferenceToolStripMenuItem.Name = "DuplicateActionAsReferenceToolStripMenuItem"
        Me.DuplicateActionAsReferenceToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DuplicateActionAsReferenceToolStripMenuItem.Text = "Duplicate Action as Starter"
        '
        'DeleteActionToolStripMenuItem
        '
        Me.DeleteActionToolStripMenuItem.Enabled = False
        Me.DeleteActionToolStripMenuItem.Name = "DeleteActionToolStripMenuItem"
        Me.DeleteActionToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DeleteActionToolStripMenuItem.Text = "Delete Action"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(240, 6)
        '
        'MoveUpToolStripMenuItem1
        '
        Me.MoveUpToolStripMenuItem1.Enabled = False
        Me.MoveUpToolStripMenuItem1.Name = "MoveUpToolStripMenuItem1"
        Me.MoveUpToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.MoveUpToolStripMenuItem1.Text = "Move Up"
        '
        'MoveDownToolStripMenuItem1
        '
        Me.MoveDownToolStripMenuItem1.Enabled = False
        Me.MoveDownToolStripMenuItem1.Name = "MoveDownToolStripMenuItem1"
        Me.MoveDownToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.MoveDownToolStripMenuItem1.Text = "Move Down"
        '
        'MoveToPreviousEventToolStripMenuItem
        '
        Me.MoveToPreviousEventToolStripMenuItem.Enabled = False
        Me.MoveToPreviousEventToolStripMenuItem.Name = "MoveToPreviousEventToolStripMenuItem"
        Me.MoveToPreviousEventToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.MoveToPreviousEventToolStripMenuItem.Text = "Move to Previous Event"
        '
        'MoveToNextEventToolStripMenuItem
        '
        Me.MoveToNextEventToolStripMenuItem.Enabled = False
        Me.MoveToNextEventToolStripMenuItem.Name = "MoveToNextEventToolStripMenuItem"
        Me.MoveToNextEventToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.MoveToNextEventToolStripMenuItem.Text = "Move to Next Event"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(240, 6)
        '
        'CopyToAnotherEventsListToolStripMenuItem1
        '
        Me.CopyToAnotherEventsListToolStripMenuItem1.Enabled = False
        Me.CopyToAnotherEventsListToolStripMenuItem1.Name = "CopyToAnotherEventsListToolStripMenuItem1"
        Me.CopyToAnotherEventsListToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.CopyToAnotherEventsListToolStripMenuItem1.Text = "Copy to another Event"
        '
        'MoveToAnotherEventsListToolStripMenuItem1
        '
        Me.MoveToAnotherEventsListToolStripMenuItem1.Enabled = False
        Me.MoveToAnotherEventsListToolStripMenuItem1.Name = "MoveToAnotherEventsListToolStripMenuItem1"
        Me.MoveToAnotherEventsListToolStripMenuItem1.Size = New System.Drawing.Size(243, 22)
        Me.MoveToAnotherEventsListToolStripMenuItem1.Text = "Move to another Event"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(240, 6)
        '
        'CopyAsStarterToolStripMenuItem
        '
        Me.CopyAsStarterToolStripMenuItem.Enabled = False
        Me.CopyAsStarterToolStripMenuItem.Name = "CopyAsStarterToolStripMenuItem"
        Me.CopyAsStarterToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CopyAsStarterToolStripMenuItem.Text = "Copy as Starter to another Event"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(240, 6)
        '
        'EditActionsOrderToolStripMenuItem
        '
        Me.EditActionsOrderToolStripMenuItem.Name = "EditActionsOrderToolStripMenuItem"
        Me.EditActionsOrderToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.EditActionsOrderToolStripMenuItem.Text = "Edit Actions Order"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(240, 6)
        '
        'PreloadSelectedActionToolStripMenuItem
        '
        Me.PreloadSelectedActionToolStripMenuItem.Enabled = False
        Me.PreloadSelectedActionToolStripMenuItem.Name = "PreloadSelectedActionToolStripMenuItem"
        Me.PreloadSelectedActionToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PreloadSelectedActionToolStripMenuItem.Text = "Preload selected Action"
        '
        'PerformSelectedActionToolStripMenuItem
        '
        Me.PerformSelectedActionToolStripMenuItem.Enabled = False
        Me.PerformSelectedActionToolStripMenuItem.Name = "PerformSelectedActionToolStripMenuItem"
        Me.PerformSelectedActionToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PerformSelectedActionToolStripMenuItem.Text = "Perform selected Action"
        '
        'DevicesToolStripMenuItem
        '
        Me.DevicesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AudioSetupToolStripMenuItem, Me.ToolStripSeparator44, Me.AllDevicesToolStripMenuItem, Me.ToolStripSeparator9, Me.AudioInputToolStripMenuItem, Me.AudioOutputsToolStripMenuItem, Me.AudioDevicesToolStripMenuItem, Me.AudioRecordersToolStripMenuItem, Me.ToolStripSeparator3, Me.VideoInputsToolStripMenuItem, Me.VideoOutputsToolStripMenuItem, Me.VideoPlayersToolStripMenuItem, Me.VideoRecordersToolStripMenuItem, Me.ToolStripSeparator4, Me.MIDIInputsToolStripMenuItem, Me.MIDIOutputsToolStripMenuItem, Me.MIDIPlayersToolStripMenuItem, Me.MIDIRecordersToolStripMenuItem, Me.ToolStripSeparator5, Me.OSCPlayerToolStripMenuItem, Me.ToolStripSeparator7, Me.DMXPlayersToolStripMenuItem, Me.ToolStripSeparator8, Me.HTTPDevicesToolStripMenuItem})
        Me.DevicesToolStripMenuItem.Name = "DevicesToolStripMenuItem"
        Me.DevicesToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.DevicesToolStripMenuItem.Text = "Devices"
        '
        'AudioSetupToolStripMenuItem
        '
        Me.AudioSetupToolStripMenuItem.Name = "AudioSetupToolStripMenuItem"
        Me.AudioSetupToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AudioSetupToolStripMenuItem.Text = "Audio Setup"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(193, 6)
        '
        'AllDevicesToolStripMenuItem
        '
        Me.AllDevicesToolStripMenuItem.Name = "AllDevicesToolStripMenuItem"
        Me.AllDevicesToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.AllDevicesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AllDevicesToolStripMenuItem.Text = "All Devices"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(193, 6)
        '
        'AudioInputToolStripMenuItem
        '
        Me.AudioInputToolStripMenuItem.Name = "AudioInputToolStripMenuItem"
        Me.AudioInputToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AudioInputToolStripMenuItem.Text = "Audio Inputs"
        '
        'AudioOutputsToolStripMenuItem
        '
        Me.AudioOutputsToolStripMenuItem.Name = "AudioOutputsToolStripMenuItem"
        Me.AudioOutputsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AudioOutputsToolStripMenuItem.Text = "Audio Outputs"
        '
        'AudioDevicesToolStripMenuItem
        '
        Me.AudioDevicesToolStripMenuItem.Name = "AudioDevicesToolStripMenuItem"
        Me.AudioDevicesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AudioDevicesToolStripMenuItem.Text = "Audio Players"
        '
        'AudioRecordersToolStripMenuItem
        '
        Me.AudioRecordersToolStripMenuItem.Name = "AudioRecordersToolStripMenuItem"
        Me.AudioRecordersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AudioRecordersToolStripMenuItem.Text = "Audio Recorders"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'VideoInputsToolStripMenuItem
        '
        Me.VideoInputsToolStripMenuItem.Name = "VideoInputsToolStripMenuItem"
        Me.VideoInputsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.VideoInputsToolStripMenuItem.Text = "Video Inputs"
        '
        'VideoOutputsToolStripMenuItem
        '
        Me.VideoOutputsToolStripMenuItem.Name = "VideoOutputsToolStripMenuItem"
        Me.VideoOutputsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.VideoOutputsToolStripMenuItem.Text = "Video Outputs"
        '
        'VideoPlayersToolStripMenuItem
        '
        Me.VideoPlayersToolStripMenuItem.Name = "VideoPlayersToolStripMenuItem"
        Me.VideoPlayersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.VideoPlayersToolStripMenuItem.Text = "Video Players"
        '
        'VideoRecordersToolStripMenuItem
        '
        Me.VideoRecordersToolStripMenuItem.Name = "VideoRecordersToolStripMenuItem"
        Me.VideoRecordersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.VideoRecordersToolStripMenuItem.Text = "Video Recorders"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(193, 6)
        '
        'MIDIInputsToolStripMenuItem
        '
        Me.MIDIInputsToolStripMenuItem.Name = "MIDIInputsToolStripMenuItem"
        Me.MIDIInputsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MIDIInputsToolStripMenuItem.Text = "MIDI Inputs"
        '
        'MIDIOutputsToolStripMenuItem
        '
        Me.MIDIOutputsToolStripMenuItem.Name = "MIDIOutputsToolStripMenuItem"
        Me.MIDIOutputsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MIDIOutputsToolStripMenuItem.Text = "MIDI Outputs"
        '
        'MIDIPlayersToolStripMenuItem
        '
        Me.MIDIPlayersToolStripMenuItem.Name = "MIDIPlayersToolStripMenuItem"
        Me.MIDIPlayersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MIDIPlayersToolStripMenuItem.Text = "MIDI Players"
        '
        'MIDIRecordersToolStripMenuItem
        '
        Me.MIDIRecordersToolStripMenuItem.Name = "MIDIRecordersToolStripMenuItem"
        Me.MIDIRecordersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MIDIRecordersToolStripMenuItem.Text = "MIDI Recorders"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(193, 6)
        '
        'OSCPlayerToolStripMenuItem
        '
        Me.OSCPlayerToolStripMenuItem.Name = "OSCPlayerToolStripMenuItem"
        Me.OSCPlayerToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.OSCPlayerToolStripMenuItem.Text = "OSC Players"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(193, 6)
        '
        'DMXPlayersToolStripMenuItem
        '
        Me.DMXPlayersToolStripMenuItem.Name = "DMXPlayersToolStripMenuItem"
        Me.DMXPlayersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DMXPlayersToolStripMenuItem.Text = "DMX Players"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(193, 6)
        '
        'HTTPDevicesToolStripMenuItem
        '
        Me.HTTPDevicesToolStripMenuItem.Name = "HTTPDevicesToolStripMenuItem"
        Me.HTTPDevicesToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HTTPDevicesToolStripMenuItem.Text = "HTTP Devices"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemainingScreenToolStripMenuItem, Me.RemainingCuesScreenToolStripMenuItem, Me.MediaManagerToolStripMenuItem, Me.ProjectRecorderToolStripMenuItem, Me.TimecodeSettingsToolStripMenuItem, Me.AudioSignalGeneratorToolStripMenuItem, Me.CustomVuMeterWindowToolStripMenuItem, Me.CustomVuMeterHistoryToolStripMenuItem, Me.AudioEditorToolStripMenuItem, Me.TimelinesEditorToolStripMenuItem, Me.ComputerMonitorToolStripMenuItem, Me.TimeEngineBenchmarkToolStripMenuItem, Me.TestingModeToolStripMenuItem, Me.DualModeToolStripMenuItem, Me.ScriptSideNotesToolStripMenuItem, Me.TeleprompterToolStripMenuItem, Me.StopwatchToolsToolStripMenuItem, Me.WizardsToolStripMenuItem, Me.ToolStripSeparator18, Me.EventsPlayingToolStripMenuItem, Me.DevicesStatusToolStripMenuItem, Me.DevicesControlsToolStripMenuItem, Me.MediaPlaybackStatusToolStripMenuItem, Me.HistoryToolStripMenuItem, Me.WarningsErrorsToolStripMenuItem, Me.ToolStripSeparator19, Me.ChatToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'RemainingScreenToolStripMenuItem
        '
        Me.RemainingScreenToolStripMenuItem.Name = "RemainingScreenToolStripMenuItem"
        Me.RemainingScreenToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.RemainingScreenToolStripMenuItem.Text = "Remaining Screen"
        Me.RemainingScreenToolStripMenuItem.ToolTipText = "Display in a new window a big counter to keep the control room in sync"
        '
        'RemainingCuesScreenToolStripMenuItem
        '
        Me.RemainingCuesScreenToolStripMenuItem.Name = "RemainingCuesScreenToolStripMenuItem"
        Me.RemainingCuesScreenToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.RemainingCuesScreenToolStripMenuItem.Text = "Remaining Cues Screen"
        '
        'MediaManagerToolStripMenuItem
        '
        Me.MediaManagerToolStripMenuItem.Name = "MediaManagerToolStripMenuItem"
        Me.MediaManagerToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.MediaManagerToolStripMenuItem.Text = "Media Manager"
        '
        'ProjectRecorderToolStripMenuItem
        '
        Me.ProjectRecorderToolStripMenuItem.Name = "ProjectRecorderToolStripMenuItem"
        Me.ProjectRecorderToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ProjectRecorderToolStripMenuItem.Text = "Project Recorder"
        '
        'TimecodeSettingsToolStripMenuItem
        '
        Me.TimecodeSettingsToolStripMenuItem.Name = "TimecodeSettingsToolStripMenuItem"
        Me.TimecodeSettingsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TimecodeSettingsToolStripMenuItem.Text = "Timecode Settings"
        '
        'AudioSignalGeneratorToolStripMenuItem
        '
        Me.AudioSignalGeneratorToolStripMenuItem.Name = "AudioSignalGeneratorToolStripMenuItem"
        Me.AudioSignalGeneratorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AudioSignalGeneratorToolStripMenuItem.Text = "Audio Signal Generator"
        '
        'CustomVuMeterWindowToolStripMenuItem
        '
        Me.CustomVuMeterWindowToolStripMenuItem.Name = "CustomVuMeterWindowToolStripMenuItem"
        Me.CustomVuMeterWindowToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CustomVuMeterWindowToolStripMenuItem.Text = "Custom VuMeter Window"
        '
        'CustomVuMeterHistoryToolStripMenuItem
        '
        Me.CustomVuMeterHistoryToolStripMenuItem.Name = "CustomVuMeterHistoryToolStripMenuItem"
        Me.CustomVuMeterHistoryToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CustomVuMeterHistoryToolStripMenuItem.Text = "Custom VuMeter History"
        '
        'AudioEditorToolStripMenuItem
        '
        Me.AudioEditorToolStripMenuItem.Name = "AudioEditorToolStripMenuItem"
        Me.AudioEditorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AudioEditorToolStripMenuItem.Text = "Audio Editor"
        '
        'TimelinesEditorToolStripMenuItem
        '
        Me.TimelinesEditorToolStripMenuItem.Name = "TimelinesEditorToolStripMenuItem"
        Me.TimelinesEditorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TimelinesEditorToolStripMenuItem.Text = "Timelines Editor"
        '
        'ComputerMonitorToolStripMenuItem
        '
        Me.ComputerMonitorToolStripMenuItem.Name = "ComputerMonitorToolStripMenuItem"
        Me.ComputerMonitorToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ComputerMonitorToolStripMenuItem.Text = "Computer Monitor"
        '
        'TimeEngineBenchmarkToolStripMenuItem
        '
        Me.TimeEngineBenchmarkToolStripMenuItem.Name = "TimeEngineBenchmarkToolStripMenuItem"
        Me.TimeEngineBenchmarkToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TimeEngineBenchmarkToolStripMenuItem.Text = "Time Engine Benchmark"
        '
        'TestingModeToolStripMenuItem
        '
        Me.TestingModeToolStripMenuItem.Name = "TestingModeToolStripMenuItem"
        Me.TestingModeToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TestingModeToolStripMenuItem.Text = "Testing Mode"
        '
        'DualModeToolStripMenuItem
        '
        Me.DualModeToolStripMenuItem.Name = "DualModeToolStripMenuItem"
        Me.DualModeToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.DualModeToolStripMenuItem.Text = "DualMode"
        Me.DualModeToolStripMenuItem.ToolTipText = "Use a second Event List simultaneously"
        '
        'ScriptSideNotesToolStripMenuItem
        '
        Me.ScriptSideNotesToolStripMenuItem.Name = "ScriptSideNotesToolStripMenuItem"
        Me.ScriptSideNotesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ScriptSideNotesToolStripMenuItem.Text = "Script && Side Notes"
        '
        'TeleprompterToolStripMenuItem
        '
        Me.TeleprompterToolStripMenuItem.Name = "TeleprompterToolStripMenuItem"
        Me.TeleprompterToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TeleprompterToolStripMenuItem.Text = "Teleprompter"
        '
        'StopwatchToolsToolStripMenuItem
        '
        Me.StopwatchToolsToolStripMenuItem.Name = "StopwatchToolsToolStripMenuItem"
        Me.StopwatchToolsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.StopwatchToolsToolStripMenuItem.Text = "Stopwatch Tools"
        '
        'WizardsToolStripMenuItem
        '
        Me.WizardsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BatchCreatorsToolStripMenuItem})
        Me.WizardsToolStripMenuItem.Name = "WizardsToolStripMenuItem"
        Me.WizardsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.WizardsToolStripMenuItem.Text = "Wizards"
        '
        'BatchCreatorsToolStripMenuItem
        '
        Me.BatchCreatorsToolStripMenuItem.Name = "BatchCreatorsToolStripMenuItem"
        Me.BatchCreatorsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.BatchCreatorsToolStripMenuItem.Text = "Batch Creators"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(208, 6)
        '
        'EventsPlayingToolStripMenuItem
        '
        Me.EventsPlayingToolStripMenuItem.Name = "EventsPlayingToolStripMenuItem"
        Me.EventsPlayingToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.EventsPlayingToolStripMenuItem.Text = "Events Playing"
        '
        'DevicesStatusToolStripMenuItem
        '
        Me.DevicesStatusToolStripMenuItem.Name = "DevicesStatusToolStripMenuItem"
        Me.DevicesStatusToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.DevicesStatusToolStripMenuItem.Text = "Devices Status"
        '
        'DevicesControlsToolStripMenuItem
        '
        Me.DevicesControlsToolStripMenuItem.Name = "DevicesControlsToolStripMenuItem"
        Me.DevicesControlsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.DevicesControlsToolStripMenuItem.Text = "Devices Controls"
        '
        'MediaPlaybackStatusToolStripMenuItem
        '
        Me.MediaPlaybackStatusToolStripMenuItem.Name = "MediaPlaybackStatusToolStripMenuItem"
        Me.MediaPlaybackStatusToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.MediaPlaybackStatusToolStripMenuItem.Text = "Media Playback Status"
        '
        'HistoryToolStripMenuItem
        '
        Me.HistoryToolStripMenuItem.Name = "HistoryToolStripMenuItem"
        Me.HistoryToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.HistoryToolStripMenuItem.Text = "System History"
        '
        'WarningsErrorsToolStripMenuItem
        '
        Me.WarningsErrorsToolStripMenuItem.Name = "WarningsErrorsToolStripMenuItem"
        Me.WarningsErrorsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.WarningsErrorsToolStripMenuItem.Text = "Warnings && Errors"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(208, 6)
        '
        'ChatToolStripMenuItem
        '
        Me.ChatToolStripMenuItem.Name = "ChatToolStripMenuItem"
        Me.ChatToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ChatToolStripMenuItem.Text = "Chat"
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdvancedMixerToolStripMenuItem, Me.AdvancedSamplerToolStripMenuItem, Me.AdvancedMiscEventsStarterToolStripMenuItem, Me.AdvancedLightningControlsToolStripMenuItem, Me.AdvancedVideoPlaybackToolStripMenuItem})
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.AdvancedToolStripMenuItem.Text = "Advanced"
        '
        'AdvancedMixerToolStripMenuItem
        '
        Me.AdvancedMixerToolStripMenuItem.Name = "AdvancedMixerToolStripMenuItem"
        Me.AdvancedMixerToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AdvancedMixerToolStripMenuItem.Text = "Internal Software Mixer"
        '
        'AdvancedSamplerToolStripMenuItem
        '
        Me.AdvancedSamplerToolStripMenuItem.Name = "AdvancedSamplerToolStripMenuItem"
        Me.AdvancedSamplerToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AdvancedSamplerToolStripMenuItem.Text = "Integrated Sampler"
        '
        'AdvancedMiscEventsStarterToolStripMenuItem
        '
        Me.AdvancedMiscEventsStarterToolStripMenuItem.Name = "AdvancedMiscEventsStarterToolStripMenuItem"
        Me.AdvancedMiscEventsStarterToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AdvancedMiscEventsStarterToolStripMenuItem.Text = "Events Starter"
        '
        'AdvancedLightningControlsToolStripMenuItem
        '
        Me.AdvancedLightningControlsToolStripMenuItem.Name = "AdvancedLightningControlsToolStripMenuItem"
        Me.AdvancedLightningControlsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AdvancedLightningControlsToolStripMenuItem.Text = "Lightning Desk"
        '
        'AdvancedVideoPlaybackToolStripMenuItem
        '
        Me.AdvancedVideoPlaybackToolStripMenuItem.Name = "AdvancedVideoPlaybackToolStripMenuItem"
        Me.AdvancedVideoPlaybackToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AdvancedVideoPlaybackToolStripMenuItem.Text = "Live Video Layering"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkspacesToolStripMenuItem, Me.PanicSystemToolStripMenuItem, Me.EventAndActionIconsEditorToolStripMenuItem, Me.SnapshotsToolStripMenuItem, Me.ToolStripSeparator33, Me.DalnoViaNetworkInterconnectionToolStripMenuItem, Me.WebControlToolStripMenuItem, Me.CustomisableInterfacesToolStripMenuItem, Me.PluginsToolStripMenuItem, Me.TimecodeSyncToolStripMenuItem, Me.MacrosTemplatesCustomMenuToolStripMenuItem, Me.MappingToolsToolStripMenuItem, Me.ColorPaletteToolStripMenuItem, Me.NotificationTrayButtonsToolStripMenuItem, Me.ToolStripSeparator34, Me.ResetTheLiveStatusToolStripMenuItem, Me.SaveAndReloadTheLiveStatusToolStripMenuItem, Me.LockEditionWhenLiveHasStartedToolStripMenuItem, Me.SaveEditionHistoryWithProjectToolStripMenuItem, Me.ToolStripSeparator40, Me.SoftwareSettingsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'WorkspacesToolStripMenuItem
        '
        Me.WorkspacesToolStripMenuItem.Name = "WorkspacesToolStripMenuItem"
        Me.WorkspacesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.WorkspacesToolStripMenuItem.Text = "Workspaces"
        '
        'PanicSystemToolStripMenuItem
        '
        Me.PanicSystemToolStripMenuItem.Name = "PanicSystemToolStripMenuItem"
        Me.PanicSystemToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.PanicSystemToolStripMenuItem.Text = "Panic Behavior"
        '
        'EventAndActionIconsEditorToolStripMenuItem
        '
        Me.EventAndActionIconsEditorToolStripMenuItem.Name = "EventAndActionIconsEditorToolStripMenuItem"
        Me.EventAndActionIconsEditorToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.EventAndActionIconsEditorToolStripMenuItem.Text = "Event and Action Icons Editor"
        '
        'SnapshotsToolStripMenuItem
        '
        Me.SnapshotsToolStripMenuItem.Name = "SnapshotsToolStripMenuItem"
        Me.SnapshotsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SnapshotsToolStripMenuItem.Text = "Snapshots"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(261, 6)
        '
        'DalnoViaNetworkInterconnectionToolStripMenuItem
        '
        Me.DalnoViaNetworkInterconnectionToolStripMenuItem.Name = "DalnoViaNetworkInterconnectionToolStripMenuItem"
        Me.DalnoViaNetworkInterconnectionToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.DalnoViaNetworkInterconnectionToolStripMenuItem.Text = "DalnoVia Network Interconnection"
        '
        'WebControlToolStripMenuItem
        '
        Me.WebControlToolStripMenuItem.Name = "WebControlToolStripMenuItem"
        Me.WebControlToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.WebControlToolStripMenuItem.Text = "Web Control"
        '
        'CustomisableInterfacesToolStripMenuItem
        '
        Me.CustomisableInterfacesToolStripMenuItem.Name = "CustomisableInterfacesToolStripMenuItem"
        Me.CustomisableInterfacesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CustomisableInterfacesToolStripMenuItem.Text = "Customisable Interfaces"
        '
        'PluginsToolStripMenuItem
        '
        Me.PluginsToolStripMenuItem.Name = "PluginsToolStripMenuItem"
        Me.PluginsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.PluginsToolStripMenuItem.Text = "Plugins"
        '
        'TimecodeSyncToolStripMenuItem
        '
        Me.TimecodeSyncToolStripMenuItem.Name = "TimecodeSyncToolStripMenuItem"
        Me.TimecodeSyncToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.TimecodeSyncToolStripMenuItem.Text = "Timecode Sync"
        '
        'MacrosTemplatesCustomMenuToolStripMenuItem
        '
        Me.MacrosTemplatesCustomMenuToolStripMenuItem.Name = "MacrosTemplatesCustomMenuToolStripMenuItem"
        Me.MacrosTemplatesCustomMenuToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MacrosTemplatesCustomMenuToolStripMenuItem.Text = "Macros, Templates && Custom Menu"
        '
        'MappingToolsToolStripMenuItem
        '
        Me.MappingToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MappingStatusToolStripMenuItem, Me.ToolStripSeparator41, Me.TimerMappingToolStripMenuItem, Me.TimecodeMapToolStripMenuItem, Me.CommandlineMappingToolStripMenuItem, Me.KeyboardMapToolStripMenuItem, Me.MousePenTabletMapToolStripMenuItem, Me.FileSystemFlagMappingToolStripMenuItem, Me.MIDIOSCMapToolStripMenuItem, Me.NDIMapToolStripMenuItem, Me.OSCMapToolStripMenuItem, Me.DMXMapToolStripMenuItem, Me.RawHIDMapToolStripMenuItem, Me.WebSocketControlToolStripMenuItem, Me.WebHookMapToolStripMenuItem, Me.AudioAnalyzerToolStripMenuItem, Me.VideoAnalyzerToolStripMenuItem, Me.SpoutSyphonMapToolStripMenuItem, Me.SACNMapToolStripMenuItem, Me.TeensyAndroidSerialInputMapToolStripMenuItem, Me.HTMLWebpageAnalyzerToolStripMenuItem})
        Me.MappingToolsToolStripMenuItem.Name = "MappingToolsToolStripMenuItem"
        Me.MappingToolsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.MappingToolsToolStripMenuItem.Text = "Mapping Tools"
        '
        'MappingStatusToolStripMenuItem
        '
        Me.MappingStatusToolStripMenuItem.Name = "MappingStatusToolStripMenuItem"
        Me.MappingStatusToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MappingStatusToolStripMenuItem.Text = "Mapping Status"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(257, 6)
        '
        'TimerMappingToolStripMenuItem
        '
        Me.TimerMappingToolStripMenuItem.Name = "TimerMappingToolStripMenuItem"
        Me.TimerMappingToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.TimerMappingToolStripMenuItem.Text = "Timer Mapping"
        '
        'TimecodeMapToolStripMenuItem
        '
        Me.TimecodeMapToolStripMenuItem.Name = "TimecodeMapToolStripMenuItem"
        Me.TimecodeMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.TimecodeMapToolStripMenuItem.Text = "Timecode Map"
        '
        'CommandlineMappingToolStripMenuItem
        '
        Me.CommandlineMappingToolStripMenuItem.Name = "CommandlineMappingToolStripMenuItem"
        Me.CommandlineMappingToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.CommandlineMappingToolStripMenuItem.Text = "Command-line Mapping"
        '
        'KeyboardMapToolStripMenuItem
        '
        Me.KeyboardMapToolStripMenuItem.Name = "KeyboardMapToolStripMenuItem"
        Me.KeyboardMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.KeyboardMapToolStripMenuItem.Text = "Keyboard Map"
        '
        'MousePenTabletMapToolStripMenuItem
        '
        Me.MousePenTabletMapToolStripMenuItem.Name = "MousePenTabletMapToolStripMenuItem"
        Me.MousePenTabletMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MousePenTabletMapToolStripMenuItem.Text = "Mouse / Pen Tablet Map"
        '
        'FileSystemFlagMappingToolStripMenuItem
        '
        Me.FileSystemFlagMappingToolStripMenuItem.Name = "FileSystemFlagMappingToolStripMenuItem"
        Me.FileSystemFlagMappingToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.FileSystemFlagMappingToolStripMenuItem.Text = "File System Flag Mapping"
        '
        'MIDIOSCMapToolStripMenuItem
        '
        Me.MIDIOSCMapToolStripMenuItem.Name = "MIDIOSCMapToolStripMenuItem"
        Me.MIDIOSCMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MIDIOSCMapToolStripMenuItem.Text = "MIDI Map"
        '
        'NDIMapToolStripMenuItem
        '
        Me.NDIMapToolStripMenuItem.Name = "NDIMapToolStripMenuItem"
        Me.NDIMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.NDIMapToolStripMenuItem.Text = "NDI Map"
        '
        'OSCMapToolStripMenuItem
        '
        Me.OSCMapToolStripMenuItem.Name = "OSCMapToolStripMenuItem"
        Me.OSCMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.OSCMapToolStripMenuItem.Text = "OSC Map"
        '
        'DMXMapToolStripMenuItem
        '
        Me.DMXMapToolStripMenuItem.Name = "DMXMapToolStripMenuItem"
        Me.DMXMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.DMXMapToolStripMenuItem.Text = "DMX Map"
        '
        'RawHIDMapToolStripMenuItem
        '
        Me.RawHIDMapToolStripMenuItem.Name = "RawHIDMapToolStripMenuItem"
        Me.RawHIDMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.RawHIDMapToolStripMenuItem.Text = "Raw HID Map"
        '
        'WebSocketControlToolStripMenuItem
        '
        Me.WebSocketControlToolStripMenuItem.Name = "WebSocketControlToolStripMenuItem"
        Me.WebSocketControlToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.WebSocketControlToolStripMenuItem.Text = "WebSocket Control"
        '
        'WebHookMapToolStripMenuItem
        '
        Me.WebHookMapToolStripMenuItem.Name = "WebHookMapToolStripMenuItem"
        Me.WebHookMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.WebHookMapToolStripMenuItem.Text = "Web Hook Map"
        '
        'AudioAnalyzerToolStripMenuItem
        '
        Me.AudioAnalyzerToolStripMenuItem.Name = "AudioAnalyzerToolStripMenuItem"
        Me.AudioAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.AudioAnalyzerToolStripMenuItem.Text = "Audio Analyzer"
        '
        'VideoAnalyzerToolStripMenuItem
        '
        Me.VideoAnalyzerToolStripMenuItem.Name = "VideoAnalyzerToolStripMenuItem"
        Me.VideoAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.VideoAnalyzerToolStripMenuItem.Text = "Video Analyzer"
        '
        'SpoutSyphonMapToolStripMenuItem
        '
        Me.SpoutSyphonMapToolStripMenuItem.Name = "SpoutSyphonMapToolStripMenuItem"
        Me.SpoutSyphonMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.SpoutSyphonMapToolStripMenuItem.Text = "Spout (Syphon) Map"
        '
        'SACNMapToolStripMenuItem
        '
        Me.SACNMapToolStripMenuItem.Name = "SACNMapToolStripMenuItem"
        Me.SACNMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.SACNMapToolStripMenuItem.Text = "sACN Map"
        '
        'TeensyAndroidSerialInputMapToolStripMenuItem
        '
        Me.TeensyAndroidSerialInputMapToolStripMenuItem.Name = "TeensyAndroidSerialInputMapToolStripMenuItem"
        Me.TeensyAndroidSerialInputMapToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.TeensyAndroidSerialInputMapToolStripMenuItem.Text = "Teensy / Android / Serial Input Map"
        '
        'HTMLWebpageAnalyzerToolStripMenuItem
        '
        Me.HTMLWebpageAnalyzerToolStripMenuItem.Name = "HTMLWebpageAnalyzerToolStripMenuItem"
        Me.HTMLWebpageAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.HTMLWebpageAnalyzerToolStripMenuItem.Text = "HTML Webpage analyzer"
        '
        'NotificationTrayButtonsToolStripMenuItem
        '
        Me.NotificationTrayButtonsToolStripMenuItem.Name = "NotificationTrayButtonsToolStripMenuItem"
        Me.NotificationTrayButtonsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.NotificationTrayButtonsToolStripMenuItem.Text = "Notification Tray Buttons"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(261, 6)
        '
        'ResetTheLiveStatusToolStripMenuItem
        '
        Me.ResetTheLiveStatusToolStripMenuItem.Name = "ResetTheLiveStatusToolStripMenuItem"
        Me.ResetTheLiveStatusToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ResetTheLiveStatusToolStripMenuItem.Text = "Reset the Live Status"
        Me.ResetTheLiveStatusToolStripMenuItem.ToolTipText = "Rollback the project to its initial state"
        '
        'SaveAndReloadTheLiveStatusToolStripMenuItem
        '
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem.CheckOnClick = True
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem.Name = "SaveAndReloadTheLiveStatusToolStripMenuItem"
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem.Text = "Save and reload the Live Status"
        Me.SaveAndReloadTheLiveStatusToolStripMenuItem.ToolTipText = "Defines if saving and opening a project also include what event is currently play" &
    "ed, the status of devices and files"
        '
        'LockEditionWhenLiveHasStartedToolStripMenuItem
        '
        Me.LockEditionWhenLiveHasStartedToolStripMenuItem.Name = "LockEditionWhenLiveHasStartedToolStripMenuItem"
        Me.LockEditionWhenLiveHasStartedToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.LockEditionWhenLiveHasStartedToolStripMenuItem.Text = "Lock Edition when Live has started"
        '
        'SaveEditionHistoryWithProjectToolStripMenuItem
        '
        Me.SaveEditionHistoryWithProjectToolStripMenuItem.Name = "SaveEditionHistoryWithProjectToolStripMenuItem"
        Me.SaveEditionHistoryWithProjectToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SaveEditionHistoryWithProjectToolStripMenuItem.Text = "Save Edition History with project"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(261, 6)
        '
        'SoftwareSettingsToolStripMenuItem
        '
        Me.SoftwareSettingsToolStripMenuItem.Name = "SoftwareSettingsToolStripMenuItem"
        Me.SoftwareSettingsToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SoftwareSettingsToolStripMenuItem.Text = "Software Settings"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullScreenToolStripMenuItem, Me.WindowInTopMostToolStripMenuItem, Me.SetWindowOpacityToolStripMenuItem, Me.ToolStripSeparator42, Me.FilterActionsToolStripMenuItem, Me.SecondaryViewToolStripMenuItem, Me.ToolStripSeparator13, Me.ColumnsEditorToolStripMenuItem, Me.AutomaticallyResizeColumnsToolStripMenuItem, Me.ShowEventActionsToolStripMenuItem, Me.ShowEditorsWhenAddedToolStripMenuItem, Me.ShowSummedRollValuesToolStripMenuItem, Me.GridLinesToolStripMenuItem, Me.AutoScrollWhileInLiveModeToolStripMenuItem, Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem, Me.ZebraListToolStripMenuItem, Me.ToolStripSeparator31, Me.HideTheRibbonToolStripMenuItem, Me.HideTheListToolStripMenuItem, Me.ToolStripSeparator14, Me.CustomEditRibbonButtonsToolStripMenuItem, Me.FixRibbonHeightToolStripMenuItem, Me.ToolStripSeparator11, Me.ShowThousandthsOfSecondToolStripMenuItem, Me.LiveRibbonSettingsToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.CheckOnClick = True
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.FullScreenToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.FullScreenToolStripMenuItem.Text = "Full Screen"
        '
        'WindowInTopMostToolStripMenuItem
        '
        Me.WindowInTopMostToolStripMenuItem.Name = "WindowInTopMostToolStripMenuItem"
        Me.WindowInTopMostToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.WindowInTopMostToolStripMenuItem.Text = "Window In TopMost"
        '
        'SetWindowOpacityToolStripMenuItem
        '
        Me.SetWindowOpacityToolStripMenuItem.Name = "SetWindowOpacityToolStripMenuItem"
        Me.SetWindowOpacityToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.SetWindowOpacityToolStripMenuItem.Text = "Set Window Opacity"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(276, 6)
        '
        'FilterActionsToolStripMenuItem
        '
        Me.FilterActionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAllToolStripMenuItem, Me.ToolStripSeparator43, Me.ShowOnlySoundrelatedToolStripMenuItem, Me.ShowOnlyVideorelatedToolStripMenuItem, Me.ShowOnlyLightsrelatedToolStripMenuItem, Me.AdvancedFilteringToolStripMenuItem})
        Me.FilterActionsToolStripMenuItem.Name = "FilterActionsToolStripMenuItem"
        Me.FilterActionsToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.FilterActionsToolStripMenuItem.Text = "Filter Actions"
        '
        'ShowAllToolStripMenuItem
        '
        Me.ShowAllToolStripMenuItem.Name = "ShowAllToolStripMenuItem"
        Me.ShowAllToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ShowAllToolStripMenuItem.Text = "Show All"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(203, 6)
        '
        'ShowOnlySoundrelatedToolStripMenuItem
        '
        Me.ShowOnlySoundrelatedToolStripMenuItem.Name = "ShowOnlySoundrelatedToolStripMenuItem"
        Me.ShowOnlySoundrelatedToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ShowOnlySoundrelatedToolStripMenuItem.Text = "Show only sound-related"
        '
        'ShowOnlyVideorelatedToolStripMenuItem
        '
        Me.ShowOnlyVideorelatedToolStripMenuItem.Name = "ShowOnlyVideorelatedToolStripMenuItem"
        Me.ShowOnlyVideorelatedToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ShowOnlyVideorelatedToolStripMenuItem.Text = "Show only video-related"
        '
        'ShowOnlyLightsrelatedToolStripMenuItem
        '
        Me.ShowOnlyLightsrelatedToolStripMenuItem.Name = "ShowOnlyLightsrelatedToolStripMenuItem"
        Me.ShowOnlyLightsrelatedToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ShowOnlyLightsrelatedToolStripMenuItem.Text = "Show only lights-related"
        '
        'AdvancedFilteringToolStripMenuItem
        '
        Me.AdvancedFilteringToolStripMenuItem.Name = "AdvancedFilteringToolStripMenuItem"
        Me.AdvancedFilteringToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AdvancedFilteringToolStripMenuItem.Text = "Advanced filtering"
        '
        'SecondaryViewToolStripMenuItem
        '
        Me.SecondaryViewToolStripMenuItem.Name = "SecondaryViewToolStripMenuItem"
        Me.SecondaryViewToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.SecondaryViewToolStripMenuItem.Text = "Secondary View"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(276, 6)
        '
        'ColumnsEditorToolStripMenuItem
        '
        Me.ColumnsEditorToolStripMenuItem.Name = "ColumnsEditorToolStripMenuItem"
        Me.ColumnsEditorToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ColumnsEditorToolStripMenuItem.Text = "Columns Editor"
        '
        'AutomaticallyResizeColumnsToolStripMenuItem
        '
        Me.AutomaticallyResizeColumnsToolStripMenuItem.Checked = My.MySettings.Default.AutoResizeColumns
        Me.AutomaticallyResizeColumnsToolStripMenuItem.CheckOnClick = True
        Me.AutomaticallyResizeColumnsToolStripMenuItem.Name = "AutomaticallyResizeColumnsToolStripMenuItem"
        Me.AutomaticallyResizeColumnsToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.AutomaticallyResizeColumnsToolStripMenuItem.Text = "Automatically resize columns"
        '
        'ShowEventActionsToolStripMenuItem
        '
        Me.ShowEventActionsToolStripMenuItem.Checked = My.MySettings.Default.ShowEventActions
        Me.ShowEventActionsToolStripMenuItem.CheckOnClick = True
        Me.ShowEventActionsToolStripMenuItem.Name = "ShowEventActionsToolStripMenuItem"
        Me.ShowEventActionsToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ShowEventActionsToolStripMenuItem.Text = "Show Event Actions"
        '
        'ShowEditorsWhenAddedToolStripMenuItem
        '
        Me.ShowEditorsWhenAddedToolStripMenuItem.Checked = My.MySettings.Default.ShowEditorsWhenAdded
        Me.ShowEditorsWhenAddedToolStripMenuItem.CheckOnClick = True
        Me.ShowEditorsWhenAddedToolStripMenuItem.Name = "ShowEditorsWhenAddedToolStripMenuItem"
        Me.ShowEditorsWhenAddedToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ShowEditorsWhenAddedToolStripMenuItem.Text = "Show Editors when added"
        '
        'ShowSummedRollValuesToolStripMenuItem
        '
        Me.ShowSummedRollValuesToolStripMenuItem.Checked = My.MySettings.Default.ShowSummedRollsValues
        Me.ShowSummedRollValuesToolStripMenuItem.CheckOnClick = True
        Me.ShowSummedRollValuesToolStripMenuItem.Name = "ShowSummedRollValuesToolStripMenuItem"
        Me.ShowSummedRollValuesToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ShowSummedRollValuesToolStripMenuItem.Text = "Show Summed Roll Values"
        '
        'GridLinesToolStripMenuItem
        '
        Me.GridLinesToolStripMenuItem.Checked = My.MySettings.Default.ListViewGridLines
        Me.GridLinesToolStripMenuItem.CheckOnClick = True
        Me.GridLinesToolStripMenuItem.Name = "GridLinesToolStripMenuItem"
        Me.GridLinesToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.GridLinesToolStripMenuItem.Text = "Grid Lines"
        '
        'AutoScrollWhileInLiveModeToolStripMenuItem
        '
        Me.AutoScrollWhileInLiveModeToolStripMenuItem.Checked = My.MySettings.Default.LiveModeScroll
        Me.AutoScrollWhileInLiveModeToolStripMenuItem.CheckOnClick = True
        Me.AutoScrollWhileInLiveModeToolStripMenuItem.Name = "AutoScrollWhileInLiveModeToolStripMenuItem"
        Me.AutoScrollWhileInLiveModeToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.AutoScrollWhileInLiveModeToolStripMenuItem.Text = "Auto Scroll while in Live Mode"
        '
        'ShowTheFullShowWhileInLiveModeToolStripMenuItem
        '
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.Checked = My.MySettings.Default.LiveModeFollowListSwitchs
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.CheckOnClick = True
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.Name = "ShowTheFullShowWhileInLiveModeToolStripMenuItem"
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.Text = "Show the Full Show while in Live Mode"
        Me.ShowTheFullShowWhileInLiveModeToolStripMenuItem.ToolTipText = "If your Event List contains a Switch of Event List action, then this option displ" &
    "ays the newt List following the first one."
        '
        'ZebraListToolStripMenuItem
        '
        Me.ZebraListToolStripMenuItem.Checked = My.MySettings.Default.ZebraList
        Me.ZebraListToolStripMenuItem.CheckOnClick = True
        Me.ZebraListToolStripMenuItem.Name = "ZebraListToolStripMenuItem"
        Me.ZebraListToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ZebraListToolStripMenuItem.Text = "Zebra List"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(276, 6)
        '
        'HideTheRibbonToolStripMenuItem
        '
        Me.HideTheRibbonToolStripMenuItem.Name = "HideTheRibbonToolStripMenuItem"
        Me.HideTheRibbonToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.HideTheRibbonToolStripMenuItem.Text = "Hide the Ribbon"
        '
        'HideTheListToolStripMenuItem
        '
        Me.HideTheListToolStripMenuItem.Name = "HideTheListToolStripMenuItem"
        Me.HideTheListToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.HideTheListToolStripMenuItem.Text = "Hide the List"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(276, 6)
        '
        'CustomEditRibbonButtonsToolStripMenuItem
        '
        Me.CustomEditRibbonButtonsToolStripMenuItem.Name = "CustomEditRibbonButtonsToolStripMenuItem"
        Me.CustomEditRibbonButtonsToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.CustomEditRibbonButtonsToolStripMenuItem.Text = "Custom Edit Ribbon Buttons"
        '
        'FixRibbonHeightToolStripMenuItem
        '
        Me.FixRibbonHeightToolStripMenuItem.Checked = My.MySettings.Default.FixRibbonHeight
        Me.FixRibbonHeightToolStripMenuItem.CheckOnClick = True
        Me.FixRibbonHeightToolStripMenuItem.Name = "FixRibbonHeightToolStripMenuItem"
        Me.FixRibbonHeightToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.FixRibbonHeightToolStripMenuItem.Text = "Fix Ribbon Height"
        Me.FixRibbonHeightToolStripMenuItem.ToolTipText = "Defines if the Settings panel size can be edited"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(276, 6)
        '
        'ShowThousandthsOfSecondToolStripMenuItem
        '
        Me.ShowThousandthsOfSecondToolStripMenuItem.Checked = My.MySettings.Default.ShowThousandthsSecond
        Me.ShowThousandthsOfSecondToolStripMenuItem.CheckOnClick = True
        Me.ShowThousandthsOfSecondToolStripMenuItem.Name = "ShowThousandthsOfSecondToolStripMenuItem"
        Me.ShowThousandthsOfSecondToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.ShowThousandthsOfSecondToolStripMenuItem.Text = "Show thousandths of second"
        Me.ShowThousandthsOfSecondToolStripMenuItem.ToolTipText = "In the Position and Remaining Strings, defines if the .000 is displayed"
        '
        'LiveRibbonSettingsToolStripMenuItem
        '
        Me.LiveRibbonSettingsToolStripMenuItem.Name = "LiveRibbonSettingsToolStripMenuItem"
        Me.LiveRibbonSettingsToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.LiveRibbonSettingsToolStripMenuItem.Text = "Live Ribbon Settings"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchInMenusToolStripMenuItem, Me.ToolStripTextBox2, Me.RecentSearchesToolStripMenuItem, Me.ToolStripSeparator45, Me.HelpWindowToolStripMenuItem, Me.QuickstartGuidaToolStripMenuItem, Me.SharingPlatformToolStripMenuItem, Me.ToolStripSeparator17, Me.AboutToolStripMenuItem, Me.ReportABugNewIdeaOrSuggestionToolStripMenuItem, Me.GenerateSystemReportToolStripMenuItem, Me.AuthorizationLicenceToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.WebsiteToolStripMenuItem, Me.ToolStripSeparator46})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(124, 20)
        Me.HelpToolStripMenuItem.Text = "Help && Community"
        '
        'SearchInMenusToolStripMenuItem
        '
        Me.SearchInMenusToolStripMenuItem.Name = "SearchInMenusToolStripMenuItem"
        Me.SearchInMenusToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SearchInMenusToolStripMenuItem.Text = "Search in Menus :"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(200, 23)
        '
        'RecentSearchesToolStripMenuItem
        '
        Me.RecentSearchesToolStripMenuItem.Enabled = False
        Me.RecentSearchesToolStripMenuItem.Name = "RecentSearchesToolStripMenuItem"
        Me.RecentSearchesToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.RecentSearchesToolStripMenuItem.Text = "Recent Searches"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(267, 6)
        '
        'HelpWindowToolStripMenuItem
        '
        Me.HelpWindowToolStripMenuItem.Name = "HelpWindowToolStripMenuItem"
        Me.HelpWindowToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.HelpWindowToolStripMenuItem.Text = "Help Window"
        '
        'QuickstartGuidaToolStripMenuItem
        '
        Me.QuickstartGuidaToolStripMenuItem.Name = "QuickstartGuidaToolStripMenuItem"
        Me.QuickstartGuidaToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.QuickstartGuidaToolStripMenuItem.Text = "Quickstart Guide"
        '
        'SharingPlatformToolStripMenuItem
        '
        Me.SharingPlatformToolStripMenuItem.Name = "SharingPlatformToolStripMenuItem"
        Me.SharingPlatformToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SharingPlatformToolStripMenuItem.Text = "Sharing Platform"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(267, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.AboutToolStripMenuItem.Text = "About Dalmeza DalnoVia"
        '
        'ReportABugNewIdeaOrSuggestionToolStripMenuItem
        '
        Me.ReportABugNewIdeaOrSuggestionToolStripMenuItem.Name = "ReportABugNewIdeaOrSuggestionToolStripMenuItem"
        Me.ReportABugNewIdeaOrSuggestionToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.ReportABugNewIdeaOrSuggestionToolStripMenuItem.Text = "Report a bug, new idea or suggestion"
        '
        'GenerateSystemReportToolStripMenuItem
        '
        Me.GenerateSystemReportToolStripMenuItem.Name = "GenerateSystemReportToolStripMenuItem"
        Me.GenerateSystemReportToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.GenerateSystemReportToolStripMenuItem.Text = "Generate System Report"
        '
        'AuthorizationLicenceToolStripMenuItem
        '
        Me.AuthorizationLicenceToolStripMenuItem.Name = "AuthorizationLicenceToolStripMenuItem"
        Me.AuthorizationLicenceToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.AuthorizationLicenceToolStripMenuItem.Text = "Authorization Licence"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'WebsiteToolStripMenuItem
        '
        Me.WebsiteToolStripMenuItem.Name = "WebsiteToolStripMenuItem"
        Me.WebsiteToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.WebsiteToolStripMenuItem.Text = "Website"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(267, 6)
        '
        'editmodebtn
        '
        Me.editmodebtn.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.editmodebtn.AutoSize = False
        Me.editmodebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.editmodebtn.ForeColor = System.Drawing.Color.White
        Me.editmodebtn.Name = "editmodebtn"
        Me.editmodebtn.Size = New System.Drawing.Size(122, 20)
        Me.editmodebtn.Text = "Edit Mode"
        '
        'status
        '
        Me.status.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.status.AutoSize = False
        Me.status.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.status.DoubleClickEnabled = True
        Me.status.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MediaMissingOnAction141ToolStripMenuItem})
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(51, 20)
        Me.status.Text = "Ready"
        '
        'MediaMissingOnAction141ToolStripMenuItem
        '
        Me.MediaMissingOnAction141ToolStripMenuItem.Name = "MediaMissingOnAction141ToolStripMenuItem"
        Me.MediaMissingOnAction141ToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.MediaMissingOnAction141ToolStripMenuItem.Text = "Media Missing on Action 14 - 1"
        '
        'EventsListsSelectorMenu
        '
        Me.EventsListsSelectorMenu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.EventsListsSelectorMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MiscellaneousEventsToolStripMenuItem})
        Me.EventsListsSelectorMenu.Name = "EventsListsSelectorMenu"
        Me.EventsListsSelectorMenu.Size = New System.Drawing.Size(112, 20)
        Me.EventsListsSelectorMenu.Text = "Event Lists / Main"
        '
        'MiscellaneousEventsToolStripMenuItem
        '
        Me.MiscellaneousEventsToolStripMenuItem.Checked = True
        Me.MiscellaneousEventsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MiscellaneousEventsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiscellaneousEventsToolStripMenuItem.Name = "MiscellaneousEventsToolStripMenuItem"
        Me.MiscellaneousEventsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.MiscellaneousEventsToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.MiscellaneousEventsToolStripMenuItem.Text = "Main"
        '
        'CustomMenuToolStripMenuItem
        '
        Me.CustomMenuToolStripMenuItem.BackColor = System.Drawing.Color.Silver
        Me.CustomMenuToolStripMenuItem.Name = "CustomMenuToolStripMenuItem"
        Me.CustomMenuToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.CustomMenuToolStripMenuItem.Text = "Custom Menu"
        '
        'BPM44ToolStripMenuItem
        '
        Me.BPM44ToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BPM44ToolStripMenuItem.AutoSize = False
        Me.BPM44ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetTempoToolStripMenuItem, Me.SetFromAudioToolStripMenuItem, Me.SetFromMIDIToolStripMenuItem})
        Me.BPM44ToolStripMenuItem.Image = CType(resources.GetObject("BPM44ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BPM44ToolStripMenuItem.Name = "BPM44ToolStripMenuItem"
        Me.BPM44ToolStripMenuItem.Size = New System.Drawing.Size(116, 20)
        Me.BPM44ToolStripMenuItem.Text = "120.00 BPM 4/4"
        '
        'SetTempoToolStripMenuItem
        '
        Me.SetTempoToolStripMenuItem.Name = "SetTempoToolStripMenuItem"
        Me.SetTempoToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SetTempoToolStripMenuItem.Text = "Set Tempo"
        '
        'SetFromAudioToolStripMenuItem
        '
        Me.SetFromAudioToolStripMenuItem.Name = "SetFromAudioToolStripMenuItem"
        Me.SetFromAudioToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SetFromAudioToolStripMenuItem.Text = "Set From Audio"
        '
        'SetFromMIDIToolStripMenuItem
        '
        Me.SetFromMIDIToolStripMenuItem.Name = "SetFromMIDIToolStripMenuItem"
        Me.SetFromMIDIToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SetFromMIDIToolStripMenuItem.Text = "Set From MIDI"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 30000
        Me.ToolTip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ToolTip1.ForeColor = System.Drawing.Color.White
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Help"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.EventListViewer1)
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Panel1MinSize = 300
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.LiveRibbon1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Actioncreator1)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Size = New System.Drawing.Size(1284, 657)
        Me.SplitContainer1.SplitterDistance = 500
        Me.SplitContainer1.TabIndex = 9
        '
        'EventListViewer1
        '
        Me.EventListViewer1.AllowEdition = True
        Me.EventListViewer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.EventListViewer1.ColumnsWidthMultiplier = 1.0R
        Me.EventListViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EventListViewer1.IsAMainListView = True
        Me.EventListViewer1.IsShowingLiveInformation = True
        Me.EventListViewer1.Location = New System.Drawing.Point(0, 0)
        Me.EventListViewer1.MultiSelect = True
        Me.EventListViewer1.Name = "EventListViewer1"
        Me.EventListViewer1.Size = New System.Drawing.Size(1284, 500)
        Me.EventListViewer1.StartEventList = Nothing
        Me.EventListViewer1.TabIndex = 0
        '
        'LiveRibbon1
        '
        Me.LiveRibbon1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.LiveRibbon1.Location = New System.Drawing.Point(648, 11)
        Me.LiveRibbon1.Name = "LiveRibbon1"
        Me.LiveRibbon1.Size = New System.Drawing.Size(1300, 150)
        Me.LiveRibbon1.TabIndex = 4
        '
        'Actioncreator1
        '
        Me.Actioncreator1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Actioncreator1.EventListViewer = Nothing
        Me.Actioncreator1.Location = New System.Drawing.Point(12, 11)
        Me.Actioncreator1.Name = "Actioncreator1"
        Me.Actioncreator1.Size = New System.Drawing.Size(584, 130)
        Me.Actioncreator1.TabIndex = 3
        Me.Actioncreator1.UseFlatStyle = True
        '
        'ColorPaletteToolStripMenuItem
        '
        Me.ColorPaletteToolStripMenuItem.Name = "ColorPaletteToolStripMenuItem"
        Me.ColorPaletteToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.ColorPaletteToolStripMenuItem.Text = "Color Palette"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1284, 681)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mirage"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
