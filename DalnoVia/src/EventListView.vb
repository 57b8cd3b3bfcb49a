' Shows the events of an EvtList as rows in a dark, detail-view ListView. Columns are built from a
' flat settings list, and each cell's text and colors are read late-bound from the row's Tag,
' which is an Evt or an Action. Optional in-place editing starts in MouseDown: it hit-tests the
' clicked cell, creates one editor control on the parent form, and writes each change straight
' into the bound property through reflection. Playback calls arrive on other threads and are
' marshalled to the UI thread with Invoke. There they create rolldisplayer overlays, which the
' list advances, repositions on scroll and disposes when they report they are done. Selection
' changes raise SelectedObjectChanged and open a short window during which clicks do not start an
' edit.
Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions
Imports System.Threading
Imports System.Threading.Tasks
Imports DalnoVia.Utility.Utils
Public Class EventListView
    Inherits ListView

    ''' <summary>
    ''' The main/secondary flag is not stored but read back from BackColor, so setting BackColor to
    ''' any other value also changes what this returns and which sizes EventFont and ActionFont
    ''' give.
    ''' </summary>
    Public Property IsAMainListView As Boolean
        Get
            Return Me.BackColor = Color.FromArgb(16, 16, 16)
        End Get
        Set(value As Boolean)
            If value Then
                Me.BackColor = Color.FromArgb(16, 16, 16)
            Else
                Me.BackColor = Color.FromArgb(48, 48, 48)
            End If
        End Set
    End Property

    ''' <summary>
    ''' RefreshColumns scales fixed column widths by this, but uses a smaller local factor when the
    ''' scaled total would not fit.
    ''' </summary>
    Public Property ColumnsWidthMultiplier As Double = 1

    ''' <summary>
    ''' Each read builds a new Font; main views get larger text than secondary ones.
    ''' </summary>
    Public ReadOnly Property EventFont As Font
        Get
            If Me.IsAMainListView Then Return New Font("Segoe UI", 11.25) Else Return New Font("Segoe UI", 8.25)
        End Get
    End Property
    Public ReadOnly Property ActionFont As Font
        Get
            If Me.IsAMainListView Then Return New Font("Segoe UI", 10.5) Else Return New Font("Segoe UI", 8.25)
        End Get
    End Property

    Public Property AllowEdition As Boolean = False

    ''' <summary>
    ''' GetLVItemBackgroundColor(1) is the darker shade whether or not ZebraList is on, so a new
    ''' view reads as a main view and takes the larger EventFont.
    ''' </summary>
    Public Sub New()
        View = View.Details
        BackColor = GetLVItemBackgroundColor(1)
        Font = EventFont
        BorderStyle = BorderStyle.None
        FullRowSelect = True
        RefreshColumns()
    End Sub

    ''' <summary>
    ''' EventListViewColumns is a flat list of triples (tag, header text, width), so entry i belongs
    ''' to column i \ 3, and a width is either fixed pixels or "N%". With ReCreate False the
    ''' existing columns are kept and only their text, alignment and widths are reapplied, which is
    ''' how Resize calls it.
    ''' </summary>
    Public Sub RefreshColumns(Optional ReCreate As Boolean = True)
        Try
            If ReCreate = True Then Me.Columns.Clear()
            ' Space available for columns: the control width less a vertical scroll bar and a
            ' 5-pixel margin.
            Dim VerticalSpaceRemaining As Integer = Me.Width - SystemInformation.VerticalScrollBarWidth - 5
            Dim Multiplier As Double = Me.ColumnsWidthMultiplier
            Dim wPercent As Integer = 0
            ' First pass adds up every width, percent and fixed values alike, as plain numbers,
            ' only to decide whether the multiplier must shrink.
            For i = 2 To My.Settings.EventListViewColumns.Count - 1 Step 3 ' Widths
                If My.Settings.EventListViewColumns(i).EndsWith("%") Then
                    wPercent += CInt(Mid(My.Settings.EventListViewColumns(i), 1, My.Settings.EventListViewColumns(i).Length - 1))
                Else
                    wPercent += CInt(My.Settings.EventListViewColumns(i))
                End If
            Next
            ' Example: a Width of 400 with a 17-pixel scroll bar leaves 378; widths "40", "60" and
            ' "50%" sum to 150, which fits, so the multiplier stays 1. Had they summed to 500, it
            ' would become 378 / 500 = 0.756.
            If wPercent * Multiplier > VerticalSpaceRemaining Then Multiplier = VerticalSpaceRemaining / wPercent

            ' Percent columns are sized last from whatever space the fixed columns leave; these
            ' two lists hold their column index and percentage in step.
            Dim wPercentX As New List(Of Integer), wPercentY As New List(Of Integer)

            For i = 0 To My.Settings.EventListViewColumns.Count - 1 Step 1
                Dim icol As Integer = Math.Floor(i / 3)
                Select Case i Mod 3
                    Case 0 ' Tag
                        If ReCreate = True Then Me.Columns.Add("").Tag = My.Settings.EventListViewColumns(i)
                        ' The three time columns are right-aligned and all others left-aligned.
                        Me.Columns(Me.Columns.Count - 1).TextAlign = IIf(New String() {"preroll", "length", "postroll"}.Contains(My.Settings.EventListViewColumns(i)), HorizontalAlignment.Right, HorizontalAlignment.Left)
                    Case 1 ' Text
                        Me.Columns(icol).Text = My.Settings.EventListViewColumns(i)
                    Case 2 ' Width
                        If My.Settings.EventListViewColumns(i).EndsWith("%") Then
                            wPercentX.Add(icol)
                            wPercentY.Add(CInt(Mid(My.Settings.EventListViewColumns(i), 1, My.Settings.EventListViewColumns(i).Length - 1)))
                        Else
                            Me.Columns(icol).Width = CInt(My.Settings.EventListViewColumns(i)) * Multiplier
                            ' Fixed columns use up space before the percent columns share out the
                            ' rest.
                            VerticalSpaceRemaining -= CInt(My.Settings.EventListViewColumns(i)) * Multiplier
                        End If
                End Select
            Next

            ' Continuing the example, 40 and 60 pixels leave 278, so the "50%" column gets 139
            ' pixels.
            For i = 0 To wPercentX.Count - 1 Step 1
                Me.Columns(wPercentX(i)).Width = VerticalSpaceRemaining * wPercentY(i) / 100
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private oldsize As Size
    ''' <summary>
    ''' Resize can fire without a real size change, and the stored size skips those calls. Otherwise
    ''' widths are recomputed on the existing columns and the live overlays are refreshed.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Size = oldsize Then Exit Sub
        oldsize = Me.Size
        RefreshColumns(False)
        RefreshLiveInterface(0)
    End Sub

    ''' <summary>
    ''' Overlays currently shown. They sit on the parent form, not inside the list, so this list is
    ''' the only way they are advanced, repositioned and disposed.
    ''' </summary>
    Public RollDisplayers As New List(Of rolldisplayer)
    ''' <summary>
    ''' Advances each overlay's Position by one InterfaceRefreshInterval and disposes those that
    ''' then report ShouldBeDestroyed. Finished ones are gathered first and removed after the loop,
    ''' because removing from RollDisplayers while a For Each walks it would throw.
    ''' </summary>
    Public Sub RefreshLiveInterface(Optional time As ULong = 0)
        Dim Dispose As New List(Of rolldisplayer)
        For Each rd In Me.RollDisplayers
            rd.Position += My.Settings.InterfaceRefreshInterval
            If rd.ShouldBeDestroyed Then Dispose.Add(rd)
        Next
        If Dispose.Count > 0 Then
            For i = Dispose.Count - 1 To 0 Step -1
                Dim o As rolldisplayer = Dispose(i)
                Me.RollDisplayers.Remove(o)
                o.Dispose()
                o = Nothing
            Next
        End If
    End Sub

    Public Event Scrolled()
    Private Const WM_VSCROLL As Integer = &H115

    ''' <summary>
    ''' A WM_VSCROLL scroll-bar message triggers the scroll notification before the base class
    ''' handles it; the delay in ScrollEventRaiser lets that handling finish before listeners run.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim wParam As IntPtr = m.WParam

        If m.Msg.Equals(WM_VSCROLL) Then
            ScrollEventRaiser()
        ElseIf m.Msg.Equals(33) Then
        End If

        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' These navigation keys can scroll the list, so they raise the same scroll notification.
    ''' </summary>
    Private Sub xListView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.PageDown, Keys.PageUp, Keys.Down, Keys.Up : ScrollEventRaiser()
        End Select
    End Sub

    Private Sub Me_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If e.Delta <> 0 Then ScrollEventRaiser()
    End Sub

    ''' <summary>
    ''' Each overlay repositions itself after any scroll, so the bars keep following their rows.
    ''' </summary>
    Private Sub Scroll() Handles Me.Scrolled
        For Each rd In Me.RollDisplayers
            rd.PositionYourself()
        Next
    End Sub

    ''' <summary>
    ''' These strings are the column tags read from settings. They must match the literals in
    ''' RefreshLVI and Me_MouseDown.
    ''' </summary>
    Structure ColumnsTypes
        Const ObjName As String = "name"
        Const Device As String = "device"
        Const Parent As String = "parent"
        Const DeviceParent As String = "deviceparent"
        Const PreRoll As String = "preroll"
        Const ActionType As String = "actionname"
        Const Length As String = "length"
        Const PostRoll As String = "postroll"
        Const Cues As String = "cues"
        Const LoopAmount As String = "loop"
        Const Comments As String = "comments"

        Const Unset As String = ""
    End Structure

    ''' <summary>
    ''' The EvtList argument is Nothing in every raise in this class; Action is set only when
    ''' exactly one action row is selected.
    ''' </summary>
    Public Event SelectedObjectChanged(MultipleSelection As Boolean, EvtList As EvtList, Evt As Evt, Action As Actions.Action)
    ''' <summary>
    ''' Finds the cell of item under the column whose header Text or Tag equals columnname. When
    ''' item is Nothing or no column matches, a new detached subitem is returned instead of Nothing,
    ''' so callers can read its Text and Bounds without a null check.
    ''' </summary>
    Public Function GetCorrectColumn(item As ListViewItem, columnname As String) As ListViewItem.ListViewSubItem
        If item Is Nothing Then Return New ListViewItem.ListViewSubItem
        For Each column As ColumnHeader In Me.Columns
            If column.Text = columnname Or column.Tag = columnname Then
                Return item.SubItems(column.Index)
            End If
        Next
        Return New ListViewItem.ListViewSubItem
    End Function

    ''' <summary>
    ''' True for 700 ms after a selection change (see SIndexChanged). Me_MouseDown checks it so the
    ''' click that changed the selection does not also open an editor.
    ''' </summary>
    Private JustSwitchedSelection As Boolean = False

    ''' <summary>
    ''' The single inline editor, placed on the parent form above one cell; at most one exists at a
    ''' time.
    ''' </summary>
    Private editor As Control = Nothing
    Private Sub DeleteEditorControl()
        If Me.editor Is Nothing Then Exit Sub
        editor.Dispose()
        editor = Nothing
    End Sub

    ''' <summary>
    ''' An editor's Tag is a three-element array: index 0 is the edited object, 1 the PropertyInfo
    ''' of the bound property, and 2 the ListViewSubItem that displays it.
    ''' </summary>
    Private Const EditorColumnTagIsValue = 1, EditorObjectTagIsBaseCopy = 2
    ''' <summary>
    ''' Writes each change at once through the PropertyInfo into the object, then copies the display
    ''' text into the cell. There is no separate commit step, so closing the editor keeps what was
    ''' entered. Calls on sender are late-bound.
    ''' </summary>
    Private Sub EditionByEditorControl(sender As Object, e As EventArgs)
        If TypeOf sender Is TextBox Then
            sender.Tag(EditorColumnTagIsValue).SetValue(sender.tag(0), sender.Text)
            sender.Tag(EditorObjectTagIsBaseCopy).Text = sender.Text
        ElseIf TypeOf sender Is ComboBox Then
            ' Combo items are "Once" at index 0, then "2 Loops" at 1 up to "20 Loops" at 19, so an
            ' index i above 0 means i + 1 loops. For example, index 3 ("4 Loops") stores 4, and
            ' "Once" stores 0.
            If sender.Tag(EditorColumnTagIsValue).Name = "LoopEvent" Then
                If sender.SelectedIndex = 0 Then
                    sender.Tag(EditorColumnTagIsValue).SetValue(sender.tag(0), 0)
                Else
                    sender.Tag(EditorColumnTagIsValue).SetValue(sender.tag(0), sender.SelectedIndex + 1)
                End If
                sender.Tag(EditorObjectTagIsBaseCopy).Text = sender.Text
            End If
        ElseIf TypeOf sender Is MaskedTextBox Then
            ' The masked text is cleaned and turned into an integer time; the cell then shows it
            ' in the short form (False) rather than the padded form the editor uses.
            Dim initial = CleanMaskedTextBox(sender)
            sender.Tag(EditorColumnTagIsValue).SetValue(sender.tag(0), GetTimeAsInteger(initial))
            sender.Tag(EditorObjectTagIsBaseCopy).Text = GetTimeAsString(GetTimeAsInteger(initial), False)
        ElseIf TypeOf sender Is Button Then
            ' The cues button does not edit in place: it closes itself and hands over to
            ' OpenEditor for "Cues".
            Me.DeleteEditorControl()
            OpenEditor(Me, Nothing, Nothing, Nothing, "Cues")
        End If
    End Sub

    ''' <summary>
    ''' Enter only closes the editor, since the values were already written as they changed.
    ''' </summary>
    Private Sub KeyDownByEditorControl(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.DeleteEditorControl()
                Exit Sub
        End Select
    End Sub

    Private Sub FocusLeftByEditorControl()
        Me.DeleteEditorControl()
    End Sub

    ''' <summary>
    ''' Returns the selected Evt, or the parent of a selected action. With nothing selected it
    ''' returns Nothing if NoBehaviorIfNotSelected is set, and a new Evt if the list is empty. With
    ''' rows but no selection, or with several rows selected, it returns Nothing.
    ''' </summary>
    Public Function GetNearestEvent(Optional NoBehaviorIfNotSelected As Boolean = False) As Evt
        Dim output As Evt = Nothing
        If Me.SelectedItems.Count = 0 Then
            If NoBehaviorIfNotSelected Then
                Return Nothing
            Else
                If Me.Items.Count = 0 Then
                    output = New Evt
                Else

                End If
            End If
        ElseIf Me.SelectedItems.Count = 1 Then
            Dim sitem = Me.SelectedItems(0)
            If TypeOf sitem.Tag Is Evt Then output = sitem.Tag Else If TypeOf sitem.Tag Is Actions.Action Then output = sitem.Tag.Parent
        End If
        Return output
    End Function

    ''' <summary>
    ''' Unlinks each row from its object's RelatedListViewItems before dropping the rows, so objects
    ''' keep no references to removed rows; columns are kept.
    ''' </summary>
    Public Overloads Sub Clear()
        For Each item As ListViewItem In Me.Items
            item.Tag.RelatedListViewItems.Remove(item)
        Next
        Me.Items.Clear()
    End Sub

    ''' <summary>
    ''' Appends one row per event unless clearbefore is set, and the row numbers in the first column
    ''' restart at 1 on each call. itemtoselect is matched by reference.
    ''' </summary>
    Public Sub LoadEvents(evl As EvtList, showactions As Boolean, Optional itemtoselect As Object = Nothing, Optional clearbefore As Boolean = False)
        If clearbefore Then Me.Clear()
        Dim index As Integer = 0
        For Each ev In evl.Events
            index += 1
            Dim item As ListViewItem = Me.Items.Add(index)
            ' Needed so that the per-cell colors set by RefreshLVI show instead of the row's own
            ' style.
            item.UseItemStyleForSubItems = False
            item.Font = Me.EventFont
            item.Tag = ev
            item.ForeColor = ev.Color
            ' Uses the index the row has just received from Add, so zebra striping follows row
            ' position.
            item.BackColor = Me.GetLVItemBackgroundColor(item)
            If ev Is itemtoselect Then item.Selected = True
            Me.RefreshLVI(item)
            If showactions Then
                LoadActions(ev, 2, itemtoselect)
            End If
        Next
    End Sub
    Public Sub LoadActions(ev As Evt, indent As Integer, Optional itemtoselect As Object = Nothing)
        ' Pas utile pour l'instant.
    End Sub

    ''' <summary>
    ''' Fills each cell by column tag from the row's Tag, an Evt or an Action read late-bound. With
    ''' onlythiscolumn set, only the column whose Tag equals it is refreshed.
    ''' </summary>
    Public Sub RefreshLVI(item As ListViewItem, Optional onlythiscolumn As String = Nothing)
        For Each column As ColumnHeader In Me.Columns
            If onlythiscolumn IsNot Nothing And onlythiscolumn <> column.Tag Then Continue For

            ' Column 0 holds the row number set when the row was added.
            If column.Index = 0 Then Continue For

            ' Columns are visited in index order, so adding one blank subitem whenever too few
            ' exist keeps subitem i under column i. A fresh row with 1 subitem gets its second
            ' when column 1 is reached.
            If item.SubItems.Count < column.Index + 1 Then item.SubItems.Add("")

            item.SubItems(column.Index).BackColor = Me.GetLVItemBackgroundColor(item)

            Select Case column.Tag
                Case "name"
                    item.SubItems(column.Index).Text = item.Tag.Name
                    item.SubItems(column.Index).ForeColor = Color.White
                Case "parent", "deviceparent"
                    If TypeOf item.Tag Is Evt Then
                        If item.Tag.Parent IsNot Nothing Then
                            item.SubItems(column.Index).Text = item.Tag.Parent.Name
                        Else
                            item.SubItems(column.Index).Text = "<None>"
                        End If
                    Else
                        If item.Tag.Device IsNot Nothing Then
                            item.SubItems(column.Index).Text = item.Tag.Device.Name
                        Else
                            item.SubItems(column.Index).Text = ""
                        End If
                    End If
                    item.SubItems(column.Index).ForeColor = Color.White
                ' Zero times are shown in gray so that set values stand out; the length and
                ' postroll columns and an empty cue list follow the same rule.
                Case "preroll"
                    item.SubItems(column.Index).Text = GetTimeAsString(item.Tag.PreRoll, False)
                    If item.Tag.PreRoll = 0 Then
                        item.SubItems(column.Index).ForeColor = Color.Gray
                    Else
                        item.SubItems(column.Index).ForeColor = Color.White
                    End If
                Case "actionname"
                    If TypeOf item.Tag Is Evt Then
                        item.SubItems(column.Index).Text = item.Tag.Actions.Count & " Actions"
                    Else
                        item.SubItems(column.Index).Text = item.Tag.Type
                    End If
                    item.SubItems(column.Index).ForeColor = Color.White
                Case "length"
                    item.SubItems(column.Index).Text = GetTimeAsString(item.Tag.Length, False)
                    If item.Tag.length = 0 Then
                        item.SubItems(column.Index).ForeColor = Color.Gray
                    Else
                        item.SubItems(column.Index).ForeColor = Color.White
                    End If
                Case "postroll"
                    item.SubItems(column.Index).Text = GetTimeAsString(item.Tag.PostRoll, False)
                    If item.Tag.PostRoll = 0 Then
                        item.SubItems(column.Index).ForeColor = Color.Gray
                    Else
                        item.SubItems(column.Index).ForeColor = Color.White
                    End If
                Case "cues"
                    item.SubItems(column.Index).Text = item.Tag.Cues.Count & " Cues"
                    If item.Tag.Cues.Count > 0 Then
                        item.SubItems(column.Index).ForeColor = Color.White
                    Else
                        item.SubItems(column.Index).ForeColor = Color.Gray
                    End If
                Case "loop" ' j'ai rajouté pour les modifs
                    If TypeOf item.Tag Is Evt Then
                        ' LoopEvent 0 shows "Once", -1 an endless loop, and any other value its
                        ' count; action rows leave this cell empty.
                        If item.Tag.LoopEvent = 0 Then
                            item.SubItems(column.Index).Text = "Once"
                            item.SubItems(column.Index).ForeColor = Color.Gray
                        ElseIf item.Tag.LoopEvent = -1 Then
                            item.SubItems(column.Index).Text = "∞ Loops"
                            item.SubItems(column.Index).ForeColor = Color.White
                        Else
                            item.SubItems(column.Index).Text = item.Tag.LoopEvent & " Loops"
                            item.SubItems(column.Index).ForeColor = Color.White
                        End If
                    Else
                        item.SubItems(column.Index).Text = ""
                        item.SubItems(column.Index).ForeColor = Color.White
                    End If
                Case "comments" ' j'ai rajouté pour les modifs
                    item.SubItems(column.Index).Text = item.Tag.Comment
                    item.SubItems(column.Index).ForeColor = Color.White
                Case Else
                    item.SubItems(column.Index).Text = ""
            End Select
        Next
    End Sub

    Private Delegate Sub EventPlayed_ToMainThread(Evt As Evt, timebase As ULong)
    ''' <summary>
    ''' Called from playback threads. Invoke runs the work on the UI thread and returns only when it
    ''' has finished.
    ''' </summary>
    Public Sub EventPlayed(Evt As Evt, timebase As ULong)
        Me.Invoke(New EventPlayed_ToMainThread(AddressOf EventPlayed_OnMainThread), Evt, timebase)
    End Sub
    ''' <summary>
    ''' Starts the overlays for one played event: its preroll bar from 0 and its length bar after
    ''' PreRoll. Action bars are placed around the start value from AfterHowLongDoIStart; with a
    ''' start of 3000, PreRoll 500, Length 2000 and PostRoll 1000, they begin at 2500, 3000 and
    ''' 5000.
    ''' </summary>
    Private Sub EventPlayed_OnMainThread(Evt As Evt, timebase As ULong)
        Dim item As ListViewItem = Me.FindTheListViewItemFor(Evt)

        If Evt.PreRoll > 0 Then CreateRollDisplayer(item, "preroll", Evt.PreRoll, , timebase)
        If Evt.Length > 0 Then CreateRollDisplayer(item, "length", Evt.Length, Evt.PreRoll, timebase)
        If My.Settings.ShowEventActions Then
            For Each act In Evt.Actions
                Dim actitem As ListViewItem = Me.FindTheListViewItemFor(act), actstartafter As ULong = act.AfterHowLongDoIStart(True, True)
                ' An action without a row of its own shows nothing.
                If actitem Is Nothing Then Continue For
                ' A row still waiting to start gets the wait color, and one starting at once gets
                ' the play color.
                If actstartafter > 0 Then actitem.BackColor = My.Settings.PlayWaitColor
                If actstartafter = 0 Then actitem.BackColor = My.Settings.PlayColor
                If act.PreRoll > 0 Then CreateRollDisplayer(actitem, "preroll", act.PreRoll, actstartafter - act.PreRoll, timebase)
                If act.Length > 0 Then CreateRollDisplayer(actitem, "length", act.Length, actstartafter, timebase)
                If act.PostRoll > 0 Then CreateRollDisplayer(actitem, "postroll", act.PostRoll, actstartafter + act.Length, timebase)
            Next
        End If

        Dim endtime As ULong = Evt.PreRoll + Evt.Length
        ' The post-roll bar starts where the length ends, as the engine plays it. For example,
        ' PreRoll 1000 and Length 10000 start it at 11000.
        If Evt.PostRoll > 0 Then CreateRollDisplayer(item, "postroll", Evt.PostRoll, endtime, timebase)
    End Sub

    Private Delegate Sub EventPreloaded_ToMainThread(Evt As Evt)
    ''' <summary>
    ''' Marshalled like EventPlayed; paints the event's row in the preload color, and its action
    ''' rows too when those are shown.
    ''' </summary>
    Public Sub EventPreloaded(Evt As Evt)
        Me.Invoke(New EventPreloaded_ToMainThread(AddressOf EventPreloaded_OnMainThread), Evt)
    End Sub
    Private Sub EventPreloaded_OnMainThread(Evt As Evt)
        Dim item As ListViewItem = Me.FindTheListViewItemFor(Evt)
        item.BackColor = My.Settings.PreloadColor
        If My.Settings.ShowEventActions Then
            For Each act In Evt.Actions
                Dim actitem As ListViewItem = Me.FindTheListViewItemFor(act)
                If actitem IsNot Nothing Then actitem.BackColor = My.Settings.PreloadColor
            Next
        End If
    End Sub

    Public Sub SelectAll()
        For Each litem As ListViewItem In Me.Items
            litem.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Only in Edit mode: opens the full editor for the object of the first selected row.
    ''' </summary>
    Private Sub Me_MouseDoubleClick(sender As Object, e As EventArgs) Handles Me.MouseDoubleClick
        If InterfaceSystem.InterfaceSystem.Mode = InterfaceSystem.InterfaceSystem.InterfaceMode.Edit Then InterfaceSystem.InterfaceSystem.OpenEditor(Me.SelectedItems(0).Tag, "")
    End Sub

    ''' <summary>
    ''' Linear search by reference identity on Tag that returns Nothing when the event has no row.
    ''' The Action overload below works the same way, and the static type of the argument picks
    ''' which one runs.
    ''' </summary>
    Public Function FindTheListViewItemFor(ev As Evt) As ListViewItem
        For Each Item As ListViewItem In Me.Items
            If Item.Tag Is ev Then Return Item
        Next
        Return Nothing
    End Function

    Public Function FindTheListViewItemFor(act As Actions.Action) As ListViewItem
        For Each Item As ListViewItem In Me.Items
            If Item.Tag Is act Then Return Item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Resolves the cell by column name (header Text or Tag) and delegates to the overload below.
    ''' </summary>
    Public Sub CreateRollDisplayer(OnItem As ListViewItem, ColumnName As String, Length As ULong, Optional StartAfter As ULong = 0, Optional timebase As ULong = 0)
        CreateRollDisplayer(GetCorrectColumn(OnItem, ColumnName), Length, StartAfter, timebase)
    End Sub

    ''' <summary>
    ''' timebase is the moment playback started, and retard is the time elapsed since then, so the
    ''' bar's start is moved that much earlier. A timebase of 0 means no correction is made.
    ''' </summary>
    Public Sub CreateRollDisplayer(OnItem As ListViewItem.ListViewSubItem, Length As ULong, Optional StartAfter As ULong = 0, Optional timebase As ULong = 0)
        Dim retard As Integer = 0
        If timebase <> 0 Then
            retard = Engine.Engine.WhatTimeIsIt - timebase
        End If
        Dim newstartafter As Decimal = StartAfter - retard
        Dim RollDisp As rolldisplayer
        ' If the start has already passed, the elapsed part is cut from the bar and it starts at
        ' once. Example: StartAfter 1000, retard 1500 and Length 5000 give -500, hence a 4500 bar
        ' starting at 0; with retard 800 it would be the full 5000 starting at 200.
        If newstartafter < 0 Then
            RollDisp = New rolldisplayer(Length + newstartafter, 0)
        Else
            RollDisp = New rolldisplayer(Length, newstartafter)
        End If
        ' Overlays go on the form so they can be drawn over the list, and they are tracked so
        ' RefreshLiveInterface and Scroll can reach them.
        Me.FindForm.Controls.Add(RollDisp)
        RollDisp.PositionYourself(Me, OnItem)
        RollDisp.BringToFront()
        Me.RollDisplayers.Add(RollDisp)
    End Sub

    Private Function GetLVItemBackgroundColor(item As ListViewItem) As Color
        Return GetLVItemBackgroundColor(item.Index)
    End Function

    ''' <summary>
    ''' With ZebraList on, even indexes get the lighter shade and odd ones the darker; with it off,
    ''' every row is dark. The dark shade is the one IsAMainListView compares against.
    ''' </summary>
    Private Function GetLVItemBackgroundColor(index As Integer) As Color
        If My.Settings.ZebraList Then
            If index Mod 2 = 0 Then Return Color.FromArgb(48, 48, 48) Else Return Color.FromArgb(16, 16, 16)
        Else
            Return Color.FromArgb(16, 16, 16)
        End If
    End Function
    ''' <summary>
    ''' The 1 ms delay returns control first, so the current message, such as the base scroll
    ''' handling, completes before listeners run. The editor is closed because its position was
    ''' fixed from cell bounds and would no longer sit over its cell.
    ''' </summary>
    Private Async Sub ScrollEventRaiser()
        Await Task.Delay(1)
        Me.DeleteEditorControl()
        RaiseEvent Scrolled()
    End Sub

    ''' <summary>
    ''' A click first closes an open editor and does nothing else. Otherwise only a click that
    ''' leaves the selection unchanged goes on to open an editor for the clicked cell.
    ''' </summary>
    Private Async Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If Me.AllowEdition = False Then Exit Sub
        If Me.editor IsNot Nothing Then
            Me.DeleteEditorControl()
            Exit Sub
        Else
            ' The pause lets SelectedIndexChanged for the same click run and set
            ' JustSwitchedSelection first.
            Await Task.Delay(200)
            If Me.JustSwitchedSelection Then Exit Sub

            ' cherche la sub item sélectionnée.
            Dim sitem As ListViewItem.ListViewSubItem = Nothing, litem As ListViewItem = Nothing, columnindex As Integer = 0, tobject As Object = Nothing
            For Each item As ListViewItem In Me.Items
                ' Rows lying wholly above the click are skipped.
                If item.Bounds.Y + item.Bounds.Height < e.Y Then Continue For
                For Each subitem As ListViewItem.ListViewSubItem In item.SubItems
                    ' Subitem 0's bounds span the whole row, so a hit there is kept only until a
                    ' later subitem in the same row also matches; a hit on any other column ends
                    ' the search.
                    If (subitem.Bounds.X < e.X) And (subitem.Bounds.X + subitem.Bounds.Width > e.X) And (subitem.Bounds.Y < e.Y) And (subitem.Bounds.Y + subitem.Bounds.Height > e.Y) Then
                        sitem = subitem : litem = item : columnindex = item.SubItems.IndexOf(subitem)
                        tobject = item.Tag
                        If columnindex > 0 Then Exit For
                    End If
                Next
                If Not sitem Is Nothing Then Exit For
            Next

            If sitem Is Nothing Then Exit Sub

            ' The column's Tag chooses the editor type.
            Dim column As String = Me.Columns(columnindex).Tag, originalstring As String = ""

            If Me.editor IsNot Nothing Then
                Me.DeleteEditorControl()
            Else
                Select Case column
                    Case "name"
                        ' In every case the initial Text is set before TextChanged is attached, so
                        ' filling the editor does not write back to the object.
                        Me.editor = New TextBox
                        Me.editor.Text = sitem.Text
                        AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                        AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                        AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                        Me.editor.Tag = {tobject, tobject.GetType.GetProperty("Name"), sitem}
                    Case "parent", "deviceparent"
                        Exit Sub
                    Case "actionname"
                        Exit Sub
                    Case "preroll"
                        ' Masked editors show the padded time form (True) so that it fits the
                        ' mask.
                        Me.editor = New MaskedTextBox : CType(Me.editor, MaskedTextBox).Mask = "00:00:00:00:000"
                        Me.editor.Text = GetTimeAsString(GetTimeAsInteger(sitem.Text), True)
                        AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                        AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                        AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                        Me.editor.Tag = {tobject, tobject.GetType.GetProperty("PreRoll"), sitem}
                    Case "length"
                        If TypeOf tobject Is Evt Then
                            ' An Evt length is editable only in the fixed modes. An action length
                            ' is editable only where it is settable (a DelayAction's).
                            If tobject.LengthMode < Evt.LengthModes.FixedOnly Then Exit Sub
                            Me.editor = New MaskedTextBox : CType(Me.editor, MaskedTextBox).Mask = "00:00:00:00:000"
                            Me.editor.Text = GetTimeAsString(GetTimeAsInteger(sitem.Text), True)
                            AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                            AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                            AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                            Me.editor.Tag = {tobject, tobject.GetType.GetProperty("Length"), sitem}
                        ElseIf TypeOf tobject Is Actions.Action Then
                            If Not TypeOf tobject Is DelayAction Then Exit Sub
                            Me.editor = New MaskedTextBox : CType(Me.editor, MaskedTextBox).Mask = "00:00:00:00:000"
                            Me.editor.Text = GetTimeAsString(GetTimeAsInteger(sitem.Text), True)
                            AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                            AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                            AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                            Me.editor.Tag = {tobject, tobject.GetType.GetProperty("Length"), sitem}
                        End If

                    Case "postroll"
                        Me.editor = New MaskedTextBox : CType(Me.editor, MaskedTextBox).Mask = "00:00:00:00:000"
                        Me.editor.Text = GetTimeAsString(GetTimeAsInteger(sitem.Text), True)
                        AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                        AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                        AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                        Me.editor.Tag = {tobject, tobject.GetType.GetProperty("PostRoll"), sitem}
                    Case "cues"
                        ' Cues get a button showing the cue count; clicking it opens the cues
                        ' editor through EditionByEditorControl.
                        Me.editor = New Button
                        Me.editor.Text = sitem.Text & ">" : CType(Me.editor, Button).FlatStyle = FlatStyle.Flat : CType(Me.editor, Button).FlatAppearance.BorderSize = 0 : CType(Me.editor, Button).TextAlign = ContentAlignment.MiddleLeft
                        AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                        AddHandler Me.editor.MouseClick, AddressOf EditionByEditorControl
                        Me.editor.Tag = {tobject, tobject.GetType.GetProperty("Cues"), sitem}
                    Case "loop"
                        ' Loop counts are editable only on events.
                        If TypeOf tobject Is Evt = False Then Exit Sub
                        Me.editor = New ComboBox : With CType(Me.editor, ComboBox)
                            ' 19 choices: "Once", then 2 to 20 loops; EditionByEditorControl maps
                            ' the index back to a count.
                            .Items.Add("Once") : For i = 2 To 20 Step 1 : .Items.Add(i & " Loops") : Next
                            .DropDownStyle = ComboBoxStyle.DropDownList
                            Me.editor.Text = sitem.Text
                            AddHandler .SelectedIndexChanged, AddressOf EditionByEditorControl
                            AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                            Me.editor.Tag = {tobject, tobject.GetType.GetProperty("LoopEvent"), sitem}
                        End With
                    Case "comments"
                        Me.editor = New TextBox
                        Me.editor.Text = sitem.Text
                        AddHandler Me.editor.TextChanged, AddressOf EditionByEditorControl
                        AddHandler Me.editor.KeyDown, AddressOf KeyDownByEditorControl
                        AddHandler Me.editor.LostFocus, AddressOf FocusLeftByEditorControl
                        Me.editor.Tag = {tobject, tobject.GetType.GetProperty("Comment"), sitem}
                End Select

                ' A column tag with no case above leaves no editor.
                If Me.editor Is Nothing Then Exit Sub
                Me.FindForm().Controls.Add(Me.editor)
                Me.editor.BackColor = sitem.BackColor : Me.editor.Font = litem.Font : Me.editor.ForeColor = Color.White
                ' Sized to the cell and shifted by a fixed 3 and 23 pixels from the cell bounds,
                ' which are relative to the list, to place it on the form.
                Me.editor.SetBounds(sitem.Bounds.X + 3, sitem.Bounds.Y + 23, sitem.Bounds.Width, sitem.Bounds.Height)
                Me.editor.BringToFront()
                Me.editor.Focus()
                ' Text editors start with all their text selected, so typing replaces the value.
                If New Type() {GetType(TextBox), GetType(MaskedTextBox)}.Contains(Me.editor.GetType) Then CObj(Me.editor).SelectAll()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reports the new selection: none, one Evt, one action with its parent Evt, or several (True
    ''' with no objects). It then holds JustSwitchedSelection for 700 ms and closes the editor if
    ''' nothing is selected by then.
    ''' </summary>
    Private Async Sub SIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        Me.JustSwitchedSelection = True
        If Me.SelectedItems.Count = 0 Then
            RaiseEvent SelectedObjectChanged(False, Nothing, Nothing, Nothing)
        ElseIf Me.SelectedItems.Count = 1 Then
            If TypeOf Me.SelectedItems(0).Tag Is Evt Then
                RaiseEvent SelectedObjectChanged(False, Nothing, Me.SelectedItems(0).Tag, Nothing)
            Else
                ' A row whose Tag is not an Evt is taken to be an action, and its Parent is passed
                ' as the Evt.
                RaiseEvent SelectedObjectChanged(False, Nothing, Me.SelectedItems(0).Tag.Parent, Me.SelectedItems(0).Tag)
            End If
        Else
            RaiseEvent SelectedObjectChanged(True, Nothing, Nothing, Nothing)
        End If
        Await Task.Delay(700)
        Me.JustSwitchedSelection = False
        If Me.SelectedItems.Count = 0 Then Me.DeleteEditorControl()
    End Sub
End Class
