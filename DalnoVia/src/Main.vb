' Declares the fields of the program's main window Form. Besides the private fields, this part
' holds one public untyped field and a long run of Friend WithEvents fields for menu items,
' separators, a menu text box, a tool tip and custom controls. The WithEvents fields let event
' handlers in any part of Main bind with Handles. Because the class is partial, every field here
' shares one namespace with the members of all other parts of Main, so no other part may reuse
' these names. The Imports line lets type names in this part resolve against the Utilities
' namespace without qualification.
Imports Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' This part holds the window's state and every menu and layout control the designer manages.
    ''' Other parts of Main must be in the DalnoVia namespace to merge with it. Any part that repeats
    ''' Inherits must name Form, because the parts of a partial class cannot disagree on the base
    ''' class. Fields declared with Dim are Private to Main and are not WithEvents, so no Handles
    ''' clause can bind to LivePanel or Ribbon. Events on them need AddHandler, plus RemoveHandler
    ''' before the field is replaced if the old object must stop reporting.
    ''' </summary>
    Dim LivePanel As Panel
    Dim Ribbon As Docker
    ''' <summary>
    ''' With no As clause, Clipboard is typed Object, which compiles only under Option Strict Off,
    ''' and every member use on it is late-bound. Inside Main the name resolves to this field before
    ''' the imported System.Windows.Forms.Clipboard class, so code in Main that needs the system
    ''' clipboard must write the fully qualified name.
    ''' </summary>
    Public Clipboard
    ''' <summary>
    ''' Integer fields start at 0, so a read before the first assignment gives 0 rather than an
    ''' error.
    ''' </summary>
    Dim SizeOfHelpMenu As Integer

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field is reachable from any code in this assembly and holds Nothing
    ''' until assigned. Visual Basic wraps a WithEvents field in a property, so assigning a new item
    ''' detaches the Handles bindings from the old item and attaches them to the new one, and
    ''' replacing an item needs no manual AddHandler.
    ''' </summary>
    Friend WithEvents FileSystemFlagMappingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComputerMonitorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutomaticallyResizeColumnsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MediaMissingOnAction141ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetTheLiveStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewActionBeforeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewActionAfterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents DuplicateActionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents MoveUpToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MoveToPreviousEventToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveToNextEventToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents CopyToAnotherEventsListToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MoveToAnotherEventsListToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WarningsErrorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimeEngineBenchmarkToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TestingModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemainingCuesScreenToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' SaveAsTemplateToolStripMenuItem and SaveAsTemplateToolStripMenuItem1 are distinct items, as
    ''' are ManageListToolStripMenuItem, ManageListToolStripMenuItem1 and
    ''' ManageListToolStripMenuItem2. A Handles clause naming one does not cover the others, so an
    ''' action shared by them must list each field.
    ''' </summary>
    Friend WithEvents SaveAsTemplateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenTemplateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents DuplicateActionAsReferenceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenRecentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageListToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents SaveAsTemplateToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DefineAsTheStarterListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveAndReloadTheLiveStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ManageListToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents EditEventsListsOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DualModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ZebraListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewEventBeforeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewEventAfterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents EditEventToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplicateEventAsReferenceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteEventToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents EditEventsOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents EditActionsOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyAsReferenceToAnotherEventsListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProjectSideNotesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RepeatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UndoHistoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MappingStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator41 As ToolStripSeparator
    Friend WithEvents HTMLWebpageAnalyzerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScriptSideNotesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StopwatchToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SharingPlatformToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RevertToSavedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PluginsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeleprompterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdvancedSamplerToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so the type actioncreator matches however a
    ''' reference capitalises it. The field Actioncreator1 is one instance of that type and is a
    ''' separate name from the type itself.
    ''' </summary>
    Friend WithEvents Actioncreator1 As actioncreator
    Friend WithEvents AdvancedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebControlToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyAsStarterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents SaveAsBackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CurrentVersion1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BPM44ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetTempoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetFromAudioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetFromMIDIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveEditionHistoryWithProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents MarkForReviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimecodeSyncToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimecodeMapToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As ToolStripSeparator
    Friend WithEvents EventListViewer1 As EventListViewer
    Friend WithEvents SecondaryViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As ToolStripSeparator
    Friend WithEvents FilterActionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator43 As ToolStripSeparator
    Friend WithEvents ShowOnlySoundrelatedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowOnlyVideorelatedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShowOnlyLightsrelatedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AdvancedFilteringToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WizardsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BatchCreatorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EventsPlayingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BatchNewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AudioSetupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As ToolStripSeparator
    Friend WithEvents GenerateSystemReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProjectTeamToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewWithWizardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WebHookMapToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DevicesControlsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SearchInMenusToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Holds typed text, readable through Text, with edits reported by TextChanged. It sits in a
    ''' menu but is not a ToolStripMenuItem, so it has no Checked state or DropDownItems.
    ''' </summary>
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripSeparator45 As ToolStripSeparator
    Friend WithEvents RecentSearchesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator46 As ToolStripSeparator
    ''' <summary>
    ''' LiveRibbon1 is a separate field from the private Ribbon. Only LiveRibbon1, being WithEvents,
    ''' can be the target of a Handles clause, and replacing either field leaves the other
    ''' unchanged.
    ''' </summary>
    Friend WithEvents LiveRibbon1 As LiveRibbon
    ''' <summary>
    ''' Field order here has no effect on layout. A menu shows items in the order they sit in their
    ''' parent's Items or DropDownItems collection, so moving a declaration neither moves nor
    ''' re-parents the item.
    ''' </summary>
    Friend WithEvents ColorPaletteToolStripMenuItem As ToolStripMenuItem
End Class
