' Fills in per-user settings and the folder layout, then boots once by connecting engine and
' editor events to interface handlers and starting the engine. Boot uses a module flag so repeat
' calls do nothing.
Imports System.Configuration
Namespace SoftwareEnvironment
Module SoftwareEnvironment
    ''' <summary>
    ''' Set only at the end of Boot, so later calls return early and no handler is attached twice.
    ''' </summary>
    Dim HasBooted As Boolean = False

#Region "Configuration"
    Public Sub InitializeEnvironment()

        'Structure de base
        If My.Settings.AppFolder = "" Then
            ' The parent folder with its trailing separator, so "A\B\C" becomes "A\B\". The folders
            ' below are created only when AppFolder is empty.
            My.Settings.AppFolder = Utility.Utils.GetFolder(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData) & IO.Path.DirectorySeparatorChar
            System.IO.Directory.CreateDirectory(My.Settings.AppFolder + "Templates\Projects")
            System.IO.Directory.CreateDirectory(My.Settings.AppFolder + "Templates\EventLists")
            System.IO.Directory.CreateDirectory(My.Settings.AppFolder + "Templates\Events")
            System.IO.Directory.CreateDirectory(My.Settings.AppFolder + "Templates\Fades")
        End If

        ' Empty settings get defaults only when empty, so stored values survive later runs.
        If My.Settings.ConfigurationName = "" Then
            My.Settings.ConfigurationName = "My Configuration 1"
        End If
        ' Holds the version of the run that found this setting empty.
        If My.Settings.LastSoftwareVersion = "" Then
            My.Settings.LastSoftwareVersion = Application.ProductVersion
        End If
        Console.WriteLine("SettingsFile/" + ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath)
    End Sub
#End Region

#Region "Boot"
    Public Sub Boot()
        If HasBooted Then Exit Sub

        ' Handlers are attached before Engine.Initialize, so any event it raises already reaches
        ' the interface.
        AddHandler Engine.Engine.RefreshInterface, AddressOf InterfaceSystem.InterfaceSystem.Refresh
        AddHandler Engine.Engine.EventPreloaded, AddressOf InterfaceSystem.InterfaceSystem.EventPreloaded
        AddHandler Engine.Engine.EventPlaying, AddressOf InterfaceSystem.InterfaceSystem.EventPlaying
        AddHandler Engine.Engine.EventFinished, AddressOf InterfaceSystem.InterfaceSystem.EventFinished

        AddHandler Editor.Editor.ModificationDone, AddressOf InterfaceSystem.InterfaceSystem.ModificationDone

        Engine.Engine.Initialize()

        HasBooted = True
    End Sub

#End Region

End Module
End Namespace
