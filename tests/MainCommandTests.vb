Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

''' <summary>The main window's menu commands, run from their menu items on events A, B and C, each with one action (A1, B1, C1).</summary>
Public Class MainCommandTests
    Implements IDisposable

    Private ReadOnly Window As Main
    Private ReadOnly List As EvtList

    Public Sub New()
        MainProject.OpenedProject = New Project
        List = MainProject.OpenedProject.StartEventList
        For Each name In {"A", "B", "C"}
            Dim ev As New Evt(name, List)
            ev.Actions.Add(New DelayAction With {.Parent = ev, .Name = name & "1", .Length = 5000})
            List.Events.Add(ev)
        Next
        DalnoVia.My.MySettings.Default.ShowEventActions = True
        ' As Boot joins them, without the engine's reports that need the window all along.
        AddHandler DalnoVia.Editor.Editor.ModificationDone, AddressOf InterfaceSystem.InterfaceSystem.ModificationDone
        DalnoVia.Engine.Engine.Initialize()
        Window = New Main
        Window.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program ends with its window; here the next tests run without it.
        RemoveHandler DalnoVia.Editor.Editor.ModificationDone, AddressOf InterfaceSystem.InterfaceSystem.ModificationDone
        InterfaceSystem.InterfaceSystem.MainForm = Nothing
        Window.Close()
    End Sub

    Private Sub SelectObjects(ParamArray objects() As Object)
        Window.EventListViewer1.SelectObj(objects.ToList)
    End Sub

    Private Function Names(Optional ofList As EvtList = Nothing) As String
        Return String.Join(",", If(ofList, List).Events.Select(Function(ev) ev.Name))
    End Function

    Private Function Ev(index As Integer) As Evt
        Return List.Events(index)
    End Function

    Private Sub Run(item As ToolStripItem)
        item.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CopyAndPasteInsertCopiesAfterTheSelection()
        Dim a = Ev(0)
        SelectObjects(a)
        Run(Window.CopyToolStripMenuItem)
        SelectObjects(Ev(2))
        Run(Window.PasteToolStripMenuItem)
        Assert.Equal("A,B,C,A", Names())
        Assert.NotSame(a, Ev(3))
        Assert.Same(List, Ev(3).List)
        Assert.Same(Ev(3), Ev(3).Actions(0).Parent)

        SelectObjects(a.Actions(0))
        Run(Window.CopyToolStripMenuItem)
        SelectObjects(Ev(1))
        Run(Window.PasteToolStripMenuItem)
        Assert.Equal({"B1", "A1"}, Ev(1).Actions.Select(Function(act) act.Name))
        Assert.Same(Ev(1), Ev(1).Actions(1).Parent)
        DalnoVia.Editor.Editor.Undo()
        Assert.Single(Ev(1).Actions)
    End Sub

    <Fact>
    Public Sub CutKeepsTheSelectionAndUndoPutsItBack()
        Dim b = Ev(1)
        SelectObjects(b)
        Run(Window.CutToolStripMenuItem)
        Assert.Equal("A,C", Names())
        Assert.Same(b, CType(Window.Clipboard, List(Of Object)).Single)
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
    End Sub

    <Fact>
    Public Sub DuplicateMakesACopyAndAsStarterTheSameObject()
        Dim a1 = Ev(0).Actions(0)
        SelectObjects(a1)
        Run(Window.DuplicateElementToolStripMenuItem)
        Run(Window.DuplicateElementAsReferenceToolStripMenuItem)
        Assert.Equal(3, Ev(0).Actions.Count)
        Assert.Same(a1, Ev(0).Actions(1))
        Assert.NotSame(a1, Ev(0).Actions(2))
        Assert.Equal("A1", Ev(0).Actions(2).Name)
    End Sub

    <Fact>
    Public Sub DeleteRemovesEventsAndActionsOfOtherEventsUndoably()
        SelectObjects(Ev(0), Ev(2).Actions(0))
        Run(Window.DeleteElementToolStripMenuItem)
        Assert.Equal("B,C", Names())
        Assert.Empty(Ev(1).Actions)
        DalnoVia.Editor.Editor.Undo()
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
        Assert.Single(Ev(2).Actions)
    End Sub

    <Fact>
    Public Sub TheFinderReplacesTextInNamesUndoably()
        Answer("1", "-one")
        Run(Window.FindReplaceToolStripMenuItem)
        Assert.Equal({"A-one", "B-one", "C-one"}, List.Events.Select(Function(e) e.Actions(0).Name))
        Assert.Equal("A,B,C", Names())
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("C1", Ev(2).Actions(0).Name)
    End Sub

    <Fact>
    Public Sub NewEventsGoBeforeOrAfterTheSelectionOrAtTheEnd()
        SelectObjects(Ev(1).Actions(0))
        Run(Window.NewEventBeforeToolStripMenuItem)
        Run(Window.NewEventAfterToolStripMenuItem)
        Run(Window.NewEventToolStripMenuItem)
        Dim n = Evt.DefaultName
        Assert.Equal(String.Join(",", {"A", n, "B", n, "C", n}), Names())
        Assert.Same(List, Ev(5).List)

        List.Events.Clear()
        SelectObjects()
        Run(Window.NewEventToolStripMenuItem)
        Assert.Equal(n, Names())
    End Sub

    <Fact>
    Public Sub EditEventOpensTheEditorOfTheSelectedActionsEvent()
        SelectObjects(Ev(1).Actions(0))
        Run(Window.EditEventToolStripMenuItem)
        Dim editor = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "B")
        Assert.Single(editor.Controls.OfType(Of EventEditor))
        editor.Close()
    End Sub

    <Fact>
    Public Sub DuplicateAndDeleteEventWorkOnTheSelectedActionsEvent()
        Dim b = Ev(1)
        SelectObjects(b.Actions(0))
        Run(Window.DuplicateEventToolStripMenuItem)
        Run(Window.DuplicateEventAsReferenceToolStripMenuItem)
        Assert.Equal("A,B,B,B,C", Names())
        Assert.Same(b, Ev(2))
        Assert.NotSame(b, Ev(3))
        SelectObjects(Ev(3))
        Run(Window.DeleteEventToolStripMenuItem)
        Assert.Equal(4, List.Events.Count)
        Assert.Equal(2, List.Events.Where(Function(e) e Is b).Count)
    End Sub

    <Fact>
    Public Sub MovesStopAtTheEndsAndUndoTogether()
        SelectObjects(Ev(0), Ev(1))
        Run(Window.MoveUpToolStripMenuItem)
        Assert.Equal("A,B,C", Names())
        Run(Window.MoveDownToolStripMenuItem)
        Assert.Equal("C,A,B", Names())
        DalnoVia.Editor.Editor.Undo()
        Assert.Equal("A,B,C", Names())
    End Sub

    <Fact>
    Public Sub EventsAndActionsAreCopiedOrMovedToAnotherList()
        Dim other As New EvtList("Other")
        MainProject.OpenedProject.EventLists.Add(other)
        Dim a = Ev(0)
        SelectObjects(a)
        Window.EventToolStripMenuItem.ShowDropDown()
        Window.ActionToolStripMenuItem.ShowDropDown()
        Run(Window.CopyToAnotherEventsListToolStripMenuItem.DropDownItems(1))
        Run(Window.CopyAsReferenceToAnotherEventsListToolStripMenuItem.DropDownItems(1))
        Assert.Equal("A,A", Names(other))
        Assert.Same(other, other.Events(0).List)
        Assert.Same(a, other.Events(1))

        SelectObjects(Ev(2).Actions(0))
        Run(Window.MoveToAnotherEventsListToolStripMenuItem1.DropDownItems(1))
        Assert.Empty(Ev(2).Actions)
        Dim holder = other.Events(2)
        Assert.Equal("C1", holder.Actions.Single.Name)
        Assert.Same(holder, holder.Actions(0).Parent)
    End Sub

    <Fact>
    Public Sub ThePlayButtonPlaysTheEventDefinedAsNext()
        SelectObjects(Ev(1))
        Run(Window.DefineAsNextLineToolStripMenuItem)
        Window.editmodebtn.PerformClick()
        Window.LiveRibbon1.NextEventButton.PerformClick()
        Window.editmodebtn.PerformClick()
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(1)) IsNot Nothing))
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
    End Sub

    <Fact>
    Public Sub ResettingTheLiveStatusStopsEverythingAndIdlesIt()
        Ev(0).LoopEvent = Evt.LoopMode.LoopInfinite
        DalnoVia.Engine.Engine.Play(Ev(0))
        DalnoVia.Engine.Engine.Preload(Ev(2))
        Assert.True(WaitFor(Function() DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)) IsNot Nothing AndAlso Ev(2).Status = Evt.EventStatus.Preloaded))
        Run(Window.ResetTheLiveStatusToolStripMenuItem)
        Assert.Null(DalnoVia.Engine.Engine.FindPlayingInstanceOfEvt(Ev(0)))
        Assert.Empty(DalnoVia.Engine.Engine.EventLoopers)
        Assert.DoesNotContain(Ev(2), DalnoVia.Engine.Engine.PreloadedEvents)
        Assert.All(List.Events, Sub(e) Assert.Equal(Evt.EventStatus.IDLE, e.Status))
    End Sub

    <Fact>
    Public Sub ViewTogglesAreStoredInTheSettings()
        Dim rowsWithActions = Window.EventListViewer1.TotalHeight
        Run(Window.ShowEventActionsToolStripMenuItem)
        Assert.False(DalnoVia.My.MySettings.Default.ShowEventActions)
        Assert.True(Window.EventListViewer1.TotalHeight < rowsWithActions)
        For i = 1 To 2
            Run(Window.FixRibbonHeightToolStripMenuItem)
            Assert.Equal(Window.FixRibbonHeightToolStripMenuItem.Checked, DalnoVia.My.MySettings.Default.FixRibbonHeight)
        Next
    End Sub

    <Fact>
    Public Sub AnEventListIsExportedAndImportedAgain()
        Dim file = Path.Combine(NewFolder(), "list.alb")
        Answer(file)
        Run(Window.ExportToolStripMenuItem)
        Answer(file)
        Run(Window.ImportToolStripMenuItem1)
        Dim imported = MainProject.OpenedProject.EventLists(1)
        Assert.Same(imported, Window.EventListViewer1.StartEventList)
        Assert.Equal("A,B,C", Names(imported))
        Assert.Same(imported, imported.Events(0).List)
    End Sub

    <Fact>
    Public Sub AnEventListTemplateIsSavedAndOpenedAsACopy()
        Dim appFolder = DalnoVia.My.MySettings.Default.AppFolder
        DalnoVia.My.MySettings.Default.AppFolder = NewFolder() & "/"
        Directory.CreateDirectory(DalnoVia.My.MySettings.Default.AppFolder & "Templates/EventLists")
        Answer("Show")
        Run(Window.SaveAsTemplateToolStripMenuItem)
        Window.EventsListsToolStripMenuItem.ShowDropDown()
        Window.OpenTemplateToolStripMenuItem.ShowDropDown()
        Run(Window.OpenTemplateToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Show"))
        DalnoVia.My.MySettings.Default.AppFolder = appFolder
        Assert.Equal(2, MainProject.OpenedProject.EventLists.Count)
        Assert.Equal("A,B,C", Names(Window.EventListViewer1.StartEventList))
        Assert.NotSame(List, Window.EventListViewer1.StartEventList)
    End Sub

    <Fact>
    Public Sub DeletingTheStarterListMakesAnotherTheStarter()
        Dim other As New EvtList("Other")
        MainProject.OpenedProject.EventLists.Add(other)
        Answer("")
        Run(Window.DeleteToolStripMenuItem)
        Assert.Same(other, MainProject.OpenedProject.StartEventList)
        Assert.Same(other, Window.EventListViewer1.StartEventList)
    End Sub

    <Fact>
    Public Sub ImportMergesTheListsAndMediaOfAnotherProject()
        Dim folder = NewFolder()
        Dim project As New Project
        project.EventLists(0).Name = "Extra"
        project.MediaList.Add(New Media(ConstantWav(folder, 0.1, 0.1)))
        Dim file = Path.Combine(folder, "other.alb")
        DalnoVia.ProjectManagement.SaveObject(project, file)
        Answer(file)
        Run(Window.ImportToolStripMenuItem)
        Assert.Equal({"Main", "Extra"}, MainProject.OpenedProject.EventLists.Select(Function(l) l.Name))
        Assert.Equal(project.MediaList(0).FilePath, MainProject.OpenedProject.MediaList.Single.FilePath)
    End Sub
End Class
