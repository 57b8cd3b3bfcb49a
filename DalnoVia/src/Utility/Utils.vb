' Shared helpers for the program's UI and event model: millisecond times to and from
' colon-separated text, device menu names to filter strings, list view lookups, and the timing of
' actions within events. AfterHowLongDoesThisActionStarts walks back through an event's actions
' recursively, and MeasureEventLength builds on it. The Clone overloads feed CopyAll, which copies
' writable properties by reflection and deep-copies lists of events, actions and cues. CopyAll
' records Parent and PostEvents references as EventLink entries, and Clone(EvtList) uses them to
' re-point parents at the copies. Other helpers fill tool strip menus from template folders or
' object lists and convert between decibels and gain.
Imports DalnoVia.Engine
Imports DalnoVia.Editors
Imports System.Reflection

Namespace Utility
Module Utils

    ''' <summary>
    ''' Writes the time as [DD:][HH:][MM:]SS.mmm. A leading field is left out while it and every
    ''' larger field are zero, and forcedays shows them all. Example: 3723004 gives "01:02:03.004",
    ''' 5004 gives "05.004" and -1500 gives "-01.500".
    ''' </summary>
    Public Function GetTimeAsString(value As Long, Optional forcedays As Boolean = False) As String
        '  Incoming value is in MS

        Dim signisnegative As Boolean = value < 0

        ' The sign is taken off first so the Mod and integer divisions below work on a
        ' non-negative value. It comes back as a leading "-" at the end.
        value = Math.Abs(value)

        Dim milliseconds As Integer = value Mod 1000

        ' Subtracting the milliseconds first makes the division exact, so converting the Double
        ' result back to Integer does not round.
        Dim totalseconds As Integer = (value - milliseconds) / 1000
        ' Each unit is the total in that unit minus what the larger units already hold. Example:
        ' 90061 s gives 1 day, 25-24=1 hour, 1501-1440-60=1 minute and 1 second.
        Dim days As Integer = totalseconds \ 86400
        Dim hours As Integer = totalseconds \ 3600 - days * 24
        Dim minutes As Integer = totalseconds \ 60 - days * 24 * 60 - hours * 60
        Dim seconds As Integer = totalseconds - days * 86400 - hours * 3600 - minutes * 60

        ' Each shown field gets a leading zero up to two digits, and milliseconds up to three
        ' digits. Days above 99 simply print more digits.
        Dim result As String = IIf(days > 0 Or forcedays, IIf(days < 10, "0", "") & days & ":", "") & IIf(hours > 0 Or days > 0 Or forcedays, IIf(hours < 10, "0", "") & hours & ":", "") & IIf(minutes > 0 Or days > 0 Or hours > 0 Or forcedays, IIf(minutes < 10, "0", "") & minutes & ":", "") & IIf(seconds < 10, "0", "") & seconds & "." & IIf(milliseconds < 100, "0", "") & IIf(milliseconds < 10, "0", "") & milliseconds
        If (signisnegative) Then result = "-" & result
        Return result
    End Function

    ''' <summary>
    ''' Reads fields from the right after turning dots into colons: milliseconds, then seconds,
    ''' minutes, hours and days. Example: "01:02:03.004" gives 3600000+120000+3000+4 = 3723004. The
    ''' millisecond field is read as a whole number, so "03.5" gives 3005.
    ''' </summary>
    Public Function GetTimeAsInteger(value As String) As ULong

        ' The minus is cut off before splitting so that the first field parses as a plain number.
        Dim signisnegative As Boolean = value.StartsWith("-")
        If signisnegative Then
            value = Mid(value, 2)
        End If

        value = value.Replace(".", ":")
        Dim TimeInMS As ULong


        Dim temp = value.Split(":")

        ' More than five fields matches no branch and returns 0. An empty field, as from "" or
        ' "1::2", makes CULng throw.
        If temp.Length = 5 Then
            'Days.Hours:Minutes:Seconds:Milliseconds
            TimeInMS = CULng(temp(0)) * 86400 * 1000 +
            CULng(temp(1)) * 3600000 +
            CULng(temp(2)) * 60000 +
            CULng(temp(3)) * 1000 +
            CULng(temp(4))
        ElseIf temp.Length = 4 Then
            'Hours:Minutes:Seconds:Milliseconds
            TimeInMS = CULng(temp(0)) * 3600000 +
            CULng(temp(1)) * 60000 +
            CULng(temp(2)) * 1000 +
            CULng(temp(3))
        ElseIf temp.Length = 3 Then
            'Minutes:Seconds:Milliseconds
            TimeInMS = CULng(temp(0)) * 60000 +
            CULng(temp(1)) * 1000 +
            CULng(temp(2))
        ElseIf temp.Length = 2 Then
            'Seconds:Milliseconds
            TimeInMS = CULng(temp(0)) * 1000 +
            CULng(temp(1))
        ElseIf temp.Length = 1 Then
            'Milliseconds
            TimeInMS = CULng(temp(0))
        End If

        Return TimeInMS

    End Function

    ''' <summary>
    ''' The order of steps matters here. "Audio Devices" becomes "audiodevices", then "audio".
    ''' "Lights" becomes "lights", then "light".
    ''' </summary>
    Public Function DeviceNameToFilter(RealName As String) As String
        Return PutToSingular(RealName.ToLower.Replace(" ", "").Replace("devices", "").Replace("device", ""))
    End Function
    ''' <summary>
    ''' Scans the device menu on the Main form for the entry whose filter equals Filter and returns
    ''' its text, made singular unless told otherwise. It returns "" when no entry matches. The
    ''' parameter hides the PutToSingular function, so the call below needs the Utils qualifier.
    ''' </summary>
    Public Function DeviceFilterToRealName(Filter As String, Optional PutToSingular As Boolean = True) As String
        For Each item As ToolStripItem In My.Forms.Main.DevicesToolStripMenuItem.DropDownItems
            ' Separators and other non-menu entries are skipped.
            If TypeOf item Is ToolStripMenuItem Then
                If DeviceNameToFilter(item.Text) = Filter Then
                    Return IIf(PutToSingular, Utils.PutToSingular(item.Text), item.Text)
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Removes the last Number characters. A Number larger than the length gives Mid a negative
    ''' length, which throws.
    ''' </summary>
    Public Function CropEnd(Input As String, Optional Number As Integer = 1)
        Return Mid(Input, 1, Input.Length - Number)
    End Function

    ''' <summary>
    ''' Only a lowercase trailing "s" is dropped, and always one character: "Lights" gives "Light"
    ''' and "Lens" gives "Len".
    ''' </summary>
    Public Function PutToSingular(Input As String) As String
        If Input.EndsWith("s") Then
            Return CropEnd(Input)
        Else
            Return Input
        End If
    End Function

    'Liefert eine Spalte eines Listview-Items auf Basis der Quelle (Listview) und des Namens einer Spalte zurück.
    Public Function GetCorrectColumn(item As ListViewItem, parent As ListView, columnname As String) As ListViewItem.ListViewSubItem
        ' A missing item, or a column name that matches no header, yields an empty sub-item rather
        ' than Nothing, so callers can read its Text directly.
        If item Is Nothing Then Return New ListViewItem.ListViewSubItem
        For Each header As ColumnHeader In parent.Columns
            If header.Text = columnname Then
                ' The header's position is used as the sub-item index. If the item has fewer
                ' sub-items, the indexer throws.
                Return item.SubItems(header.Index)
            End If
        Next
        Return New ListViewItem.ListViewSubItem
    End Function

    'Liefert eine Zeitangabe in Millisekunden aus einer maskierten Textbox zurück.
    Public Function CleanMaskedTextBox(textbox As MaskedTextBox) As String
        ' Blanks in the mask become zeros, and short text is padded with trailing zeros up to 15
        ' characters.
        Dim temp = textbox.Text.Replace(" ", "0")
        While temp.Length < 15
            temp &= "0"
        End While
        Return temp
    End Function

    'Liefert alle Kind-Elemente eines Sounds zurück.
    Public Function GetEventChilds(evt As Evt) As List(Of Evt)
        Dim result As New List(Of Evt)
        ' Every event list of the open project is searched, so children held in other lists are
        ' found. Only direct children count, not grandchildren.
        For Each evtlist As EvtList In MainProject.OpenedProject.EventLists

            For Each evte As Evt In evtlist.Events
                ' The event itself is left out even if it names itself as parent.
                If evte Is evt Then Continue For
                If evte.Parent Is evt Then
                    result.Add(evte)
                End If
            Next
        Next
        Return result
    End Function

    Public Sub OpenEditor(l As ListView, Optional selecteditem As ListViewItem = Nothing, Optional OpenedEditors As List(Of Form) = Nothing, Optional OnClose As FormClosingEventHandler = Nothing, Optional OpenOn As String = "")


        ' Nothing is opened here; the arguments are not read.
        MsgBox("Error : Use Interface.OpenEditor")

    End Sub

    ''' <summary>
    ''' Matching is by reference on Tag and the first hit wins. Nothing is returned when no item
    ''' carries the event.
    ''' </summary>
    Public Function FindTheListViewItemFor(ev As Evt, l As ListView) As ListViewItem
        For Each item As ListViewItem In l.Items
            If item.Tag Is ev Then Return item
        Next
        Return Nothing
    End Function
    Public Function FindTheListViewItemFor(act As Action, l As ListView) As ListViewItem
        For Each item As ListViewItem In l.Items
            If item.Tag Is act Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Late-bound, so any object with IndexOf, Count, Remove and Insert works. The target index is
    ''' clamped to the list's ends, so moving the last item further down leaves it last. An object
    ''' not in the list is inserted at the clamped position.
    ''' </summary>
    Public Sub MoveAnItemInThisList(List As Object, Obj As Object, Direction As Integer)
        'List = Llista d'elements    Obj = Element a moure
        Dim oldindex As Integer = List.IndexOf(Obj)
        Dim newindex As Integer = Math.Max(0, Math.Min(List.Count - 1, oldindex + Direction))
        List.Remove(Obj)
        List.Insert(newindex, Obj)
    End Sub

    ''' <summary>
    ''' Gives the action's start offset from the event's start, found by recursing through earlier
    ''' actions. Example: B is AfterPreviousAction, A is first (PreRoll 100, Length 1000, PostRoll
    ''' 50) and the event PreRoll is 200. B then starts at 200+100+1000+50 = 1350.
    ''' </summary>
    Public Function AfterHowLongDoesThisActionStarts(act As Actions.Action, Optional includeownactionpreroll As Boolean = False, Optional includeeventpreroll As Boolean = True) As ULong
        Dim result As ULong = 0

        If includeownactionpreroll Then
            result = act.PreRoll
        End If

        If includeeventpreroll Then
            result += act.Parent.PreRoll
        End If

        ' The first action in the event has nothing before it, whatever its StartPoint, so it
        ' starts at zero plus the requested prerolls.
        If act.StartPoint = Actions.Action.StartPoints.BeginningOfEvent Or act.Parent.Actions.IndexOf(act) = 0 Then
            Return result
        End If

        ' The recursive calls below pass includeeventpreroll False, so the event's pre-roll is
        ' counted once however long the chain.
        Dim previousact As Actions.Action = act.Parent.Actions(act.Parent.Actions.IndexOf(act) - 1)

        ' The three modes differ only in how much of the previous action is added. The first adds
        ' its start without its own pre-roll, and the second adds its start with it. The third
        ' adds its start, its length and its post-roll.
        If act.StartPoint = Actions.Action.StartPoints.WithPreviousActionWithoutPreRoll Then
            result += AfterHowLongDoesThisActionStarts(previousact, False, False)
        End If
        If act.StartPoint = Actions.Action.StartPoints.WithPreviousActionWithPreRoll Then
            result += AfterHowLongDoesThisActionStarts(previousact, True, False)
        End If

        If act.StartPoint = Actions.Action.StartPoints.AfterPreviousAction Then
            result += AfterHowLongDoesThisActionStarts(previousact, True, False) + previousact.Length + previousact.PostRoll
        End If

        Return result
    End Function
    'Mesura la duració d'un esdeveniment.
    Public Function MeasureEventLength(evt As Evt, Optional includeprepostroll As Boolean = False) As ULong
        ' The length is the latest end among the actions, each end being its start plus length
        ' plus post-roll. Example: ends at 1350 and 900 give 1350. An event with no actions
        ' measures 0.
        Dim result As ULong = 0
        For Each act In evt.Actions
            result = Math.Max(result, AfterHowLongDoesThisActionStarts(act, True, False) + act.Length + act.PostRoll)
        Next
        If includeprepostroll Then
            result += evt.PreRoll + evt.PostRoll
        End If
        Return result
    End Function
    ''' <summary>
    ''' Only the first character is raised: "cue list" gives "Cue list". Empty input returns "".
    ''' </summary>
    Public Function FirstLetterIsUpper(ByVal input As String) As String
        If input.Length = 0 Then Return ""
        Return Mid(input, 1, 1).ToUpper & Mid(input, 2)
    End Function


    Public Function GetFileName(FilePath As String, Optional WithExtension As Boolean = False) As String
        ' Both slash kinds count as separators. With neither, InStrRev returns 0 and Mid returns
        ' the whole string. Example: "C:\a\b.wav" gives "b.wav".
        Dim Temp As String = Mid(FilePath, Math.Max(InStrRev(FilePath, "\"), InStrRev(FilePath, "/")) + 1)
        If WithExtension Then Return Temp
        ' Only the last extension is removed: "a.b.wav" gives "a.b"; a name without a dot comes whole.
        If InStrRev(Temp, ".") = 0 Then Return Temp
        Return Mid(Temp, 1, InStrRev(Temp, ".") - 1)
    End Function
    Public Function GetExtension(FilePath As String) As String
        ' Takes the text after the last dot, in upper case. Without a dot the whole path comes
        ' back upper-cased. A dot in a folder name also counts: "C:\x.y\file" gives "Y\FILE".
        Return Mid(FilePath, InStrRev(FilePath, ".") + 1).ToUpper
    End Function
    Public Function GetFolder(FilePath As String) As String
        ' The result has no trailing separator. A path with no separator gives Mid a negative
        ' length, which throws.
        Return Mid(FilePath, 1, Math.Max(InStrRev(FilePath, "\"), InStrRev(FilePath, "/")) - 1)
    End Function

    Public Function Clone(EventList As EvtList) As EvtList
        Dim result As New EvtList
        Dim Links As New List(Of EventLink)
        ' CopyAll clones the events through Clone(Evt, Links), so their Parent and PostEvents
        ' references are recorded in Links instead of being copied.
        CopyAll(EventList, result, Links)
        ' Each copied event is pointed at the new list, not at the original.
        For Each ev In result.Events
            ev.List = result
        Next

        For Each Link As EventLink In Links
            If Link.LinkType = EventLink.LinkTypes.Parent Then
                ' Parents are re-pointed by index. This relies on CopyAll having built
                ' result.Events in the same order as EventList.Events. A parent in another list
                ' stays the same event.
                result.Events(EventList.Events.IndexOf(Link.OriginalEventBase)).Parent = If(EventList.Events.Contains(Link.OriginalIsLinkedTo), result.Events(EventList.Events.IndexOf(Link.OriginalIsLinkedTo)), Link.OriginalIsLinkedTo)
            ElseIf Link.LinkType = EventLink.LinkTypes.PostEvents Then
                Dim pe = CType(Link.OriginalIsLinkedTo, List(Of Evt))
                Dim aux As New List(Of Evt)
                For Each peitem In pe
                    If EventList.Events.Contains(peitem) Then
                        aux.Add(result.Events(EventList.Events.IndexOf(peitem)))
                    Else
                        aux.Add(peitem)
                    End If
                Next
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' A call with no link list is a standalone copy. Its links are collected locally, and
    ''' afterwards the copy's Parent is set to the original's parent, the same object. When CopyAll
    ''' passes a shared list, the links are left for the caller to resolve.
    ''' </summary>
    Public Function Clone(Evt As Evt, Optional ListLinks As List(Of EventLink) = Nothing) As Evt
        Dim result As New Evt
        Dim IsExternalCall = False
        If ListLinks Is Nothing Then
            ListLinks = New List(Of EventLink)
            IsExternalCall = True
        End If
        CopyAll(Evt, result, ListLinks)

        If IsExternalCall Then
            For Each Link As EventLink In ListLinks
                If Link.LinkType = EventLink.LinkTypes.Parent Then result.Parent = Link.OriginalIsLinkedTo
            Next
        End If

        Return result
    End Function

    Public Function Clone(Action As Actions.Action, Optional ListLinks As List(Of EventLink) = Nothing) As Actions.Action
        ' Creating the runtime type keeps subclasses intact, so each action type needs a public
        ' parameterless constructor. Result is Object, so the Parent assignment below is
        ' late-bound.
        Dim result As Object = Activator.CreateInstance(Action.GetType)

        ' With no link list, CopyAll skips Parent, so it is set here. When CopyAll itself clones
        ' an action, it overwrites that Parent with the new owner.
        CopyAll(Action, result, Nothing)
        If ListLinks Is Nothing Then
            result.Parent = Action.Parent
        End If

        Return result
    End Function

    Public Function Clone(Cue As Cue, Optional ListLinks As List(Of EventLink) = Nothing) As Cue
        ' Cues get a plain property copy with no link handling.
        Dim result As New Cue
        CopyAll(Cue, result, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Walks the public properties of the source's runtime type and writes each one onto the
    ''' target. Read-only properties are skipped. Parent and PostEvents are never copied directly;
    ''' they stay at the target's default. When a link list is given, each non-Nothing value is
    ''' recorded instead, and the casts to Evt then require the source to be an Evt.
    ''' </summary>
    Private Sub CopyAll(fromobj As Object, toobj As Object, Optional ByRef links As List(Of EventLink) = Nothing)

        Dim tp As Type = fromobj.GetType
        Dim propertyinfo = tp.GetProperties
        Dim i As Integer = 0

        While i < propertyinfo.Length
            Dim prt = propertyinfo(i)
            If prt.CanWrite = False Then
                i += 1
                Continue While
            End If
            If prt.Name = "Parent" Or prt.Name = "PostEvents" Then


                'Afegim el link a la llista de links.
                If prt.GetValue(fromobj) Is Nothing Then
                    i += 1
                    Continue While
                Else
                    If links Is Nothing Then
                        i += 1
                        Continue While
                    End If
                    Dim L As New EventLink
                    If prt.Name = "Parent" Then L.LinkType = EventLink.LinkTypes.Parent
                    If prt.Name = "PostEvents" Then L.LinkType = EventLink.LinkTypes.PostEvents
                    L.OriginalEventBase = CType(fromobj, Evt)
                    L.OriginalIsLinkedTo = prt.GetValue(fromobj)
                    L.ClonedEventBase = CType(toobj, Evt)
                    links.Add(L)
                End If

            Else

                ' Lists of events, actions and cues are rebuilt item by item, so the copy shares
                ' neither list nor items with the source. These list properties must not be
                ' Nothing, since For Each over Nothing throws.
                If prt.PropertyType Is GetType(List(Of Evt)) Then 'fem clonar la llista manualment
                    Dim frominside As New List(Of Evt)
                    For Each item As Evt In CType(prt.GetValue(fromobj), IEnumerable)
                        frominside.Add(Clone(item, links))
                    Next
                    prt.SetValue(toobj, frominside)

                ElseIf prt.PropertyType Is GetType(List(Of Actions.Action)) Then 'fem clonar la llista manualment
                    Dim frominside As New List(Of Actions.Action)
                    For Each Item As Actions.Action In CType(prt.GetValue(fromobj), IEnumerable)
                        Dim clonedaction As Actions.Action = Clone(Item)
                        ' Each cloned action is re-owned by the new object, not by the source.
                        clonedaction.Parent = toobj
                        frominside.Add(clonedaction)
                    Next
                    prt.SetValue(toobj, frominside)


                ElseIf prt.PropertyType Is GetType(List(Of Cue)) Then 'fem clonar la llista manualment
                    Dim frominside As New List(Of Cue)
                    For Each Item As Cue In CType(prt.GetValue(fromobj), IEnumerable)
                        frominside.Add(Clone(Item))
                    Next
                    prt.SetValue(toobj, frominside)

                ElseIf prt.PropertyType Is GetType(Evt) _
                    Or prt.PropertyType Is GetType(Actions.Action) _
                    Or prt.PropertyType.IsSubclassOf(GetType(Actions.Action)) _
                    Or prt.PropertyType Is GetType(Cue) Then
                    If prt.GetValue(fromobj) IsNot Nothing Then
                        ' The late-bound call picks the Clone overload from the value's runtime
                        ' type. If the copy names the source as its Parent, it is moved to the
                        ' target so it does not point back into the original.
                        Dim frominside = Utils.Clone(prt.GetValue(fromobj), links)
                        prt.SetValue(toobj, frominside)
                        If Not frominside.GetType.GetProperty("Parent") Is Nothing Then
                            If frominside.GetType.GetProperty("Parent").GetValue(frominside) Is fromobj Then
                                frominside.GetType.GetProperty("Parent").SetValue(frominside, toobj)
                            End If
                        End If
                    End If
                Else
                    ' All other values are assigned as they are, so reference-type objects such as
                    ' media or devices are shared with the copy. A Nothing value is skipped,
                    ' leaving the target's constructor default.
                    If prt.GetValue(fromobj) IsNot Nothing Then
                        prt.SetValue(toobj, prt.GetValue(fromobj))
                    End If
                End If
            End If

            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Finds, across every event list of the open project, each action whose Media property holds
    ''' this very object. Errors while reading the property are swallowed and that action is passed
    ''' over.
    ''' </summary>
    Public Function WhereIsItUsed(media As Media) As List(Of Actions.LocatedAction)
        Dim result As New List(Of Actions.LocatedAction)
        For Each evtlist As EvtList In MainProject.OpenedProject.EventLists
            For Each evt As Evt In evtlist.Events
                For Each act In evt.Actions
                    Try
                        If act.GetType.GetProperty("Media") IsNot Nothing Then
                            If act.GetType.GetProperty("Media").GetValue(act) Is media Then
                                result.Add(New Actions.LocatedAction(act, evt, evtlist))
                            End If
                        End If
                    Catch
                    End Try
                Next
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' Same search by object identity as the media overload, but on the Device member. AndAlso
    ''' keeps the late-bound read away from actions without one.
    ''' </summary>
    Public Function WhereIsItUsed(device As Device) As List(Of Actions.LocatedAction)
        Dim result As New List(Of Actions.LocatedAction)
        For Each evtlist As EvtList In MainProject.OpenedProject.EventLists
            For Each evt As Evt In evtlist.Events
                For Each act In evt.Actions
                    Dim LateBoundAct As Object = act
                    ' Late-bound: only action types that have a Device member are looked at.
                    If act.GetType.GetProperty("Device") IsNot Nothing AndAlso LateBoundAct.Device IsNot Nothing Then
                        If LateBoundAct.Device Is device Then
                            result.Add(New Actions.LocatedAction(LateBoundAct, evt, evtlist))
                        End If
                    End If
                Next
            Next
        Next
        Return result
    End Function

    Public Function FindDeviceFromString(input As String) As Device
        Return Nothing
    End Function

    Public Function GetLVItemBackgroundColor(item As ListViewItem) As Color
        Return GetLVItemBackgroundColor(item.Index)
    End Function

    Public Function GetLVItemBackgroundColor(index As Integer) As Color
        ' Index 0 counts as even, so with zebra lines on, the first row gets the lighter gray. An
        ' item in no list has index -1, and -1 Mod 2 is -1, so it gets the dark color.
        If My.Forms.Main.ZebraListToolStripMenuItem.Checked AndAlso index Mod 2 = 0 Then
            Return Color.FromArgb(48, 48, 48)
        End If
        Return Color.FromArgb(16, 16, 16)
    End Function

    ''' <summary>
    ''' Returns the shared exact runtime type, or Nothing for an empty list or mixed types. A
    ''' subclass counts as a different type, and a Nothing element makes GetType throw.
    ''' </summary>
    Public Function IsThisListMadeOnlyOfOneType(thelist As List(Of Object)) As Type
        If thelist.Count = 0 Then Return Nothing
        If thelist.Count = 1 Then Return thelist(0).GetType
        Dim result As Type = thelist(0).GetType

        For pos As Integer = 1 To thelist.Count - 1
            If Not thelist(pos).GetType Is result Then Return Nothing
        Next
        Return result
    End Function

    Public Sub LoadTemplatesTo(FilePath As String, ByRef List As ToolStripItemCollection, Func As EventHandler, Optional RemoveAllItemsAfterIndex As Integer = -1)
        ' A path that is not rooted is taken relative to the user profile. The folder is created
        ' so GetFiles has something to read, and a new folder adds no items.
        If Not IO.Path.IsPathRooted(FilePath) Then FilePath = Environment.GetEnvironmentVariable("USERPROFILE") & "\" & FilePath
        If Not IO.Directory.Exists(FilePath) Then
            IO.Directory.CreateDirectory(FilePath)
        End If
        ' Only files directly in the folder become items; subfolders are not read.
        LoadTemplatesTo(IO.Directory.GetFiles(FilePath), List, Func, RemoveAllItemsAfterIndex)
    End Sub

    Public Sub LoadTemplatesTo(FilePaths As Specialized.StringCollection, ByRef List As ToolStripItemCollection, Func As EventHandler, Optional RemoveAllItemsAfterIndex As Integer = -1)
        ' An empty collection gives a zero-length array. The call still trims the menu and then
        ' adds nothing.
        Dim FilePathsArray(FilePaths.Count - 1) As String
        For i As Integer = 0 To FilePaths.Count - 1
            FilePathsArray(i) = FilePaths(i)
        Next
        LoadTemplatesTo(FilePathsArray, List, Func, RemoveAllItemsAfterIndex)
    End Sub

    Public Sub LoadTemplatesTo(FilePaths As String(), ByRef List As ToolStripItemCollection, Func As EventHandler, Optional RemoveAllItemsAfterIndex As Integer = -1)
        ' Keeps the first RemoveAllItemsAfterIndex entries and removes the rest from the end; for
        ' example, 2 keeps indices 0 and 1. Trimming comes before the empty check, so stale
        ' entries are cleared even when no files remain.
        If RemoveAllItemsAfterIndex <> -1 Then
            While List.Count > RemoveAllItemsAfterIndex
                List.RemoveAt(List.Count - 1)
            End While
        End If

        If FilePaths Is Nothing OrElse FilePaths.Count = 0 Then Exit Sub

        For Each Item As String In FilePaths
            Dim MenuItem As New ToolStripMenuItem
            ' The menu text is the file name without its extension, and Tag keeps the full path
            ' for the click handler.
            MenuItem.Text = GetFileName(Item)
            MenuItem.Tag = Item
            AddHandler MenuItem.Click, Func
            List.Add(MenuItem)
        Next

    End Sub

    Public Sub LoadListTo(FromList As Object, ByRef List As ToolStripItemCollection, Func As EventHandler, Optional ByVal RemoveAllItemsAfterIndex As Integer = -1)
        If RemoveAllItemsAfterIndex <> -1 Then
            While List.Count > RemoveAllItemsAfterIndex
                List.RemoveAt(List.Count - 1)
            End While
        End If

        ' FromList is walked late-bound, so each element needs a Name member. Tag holds the
        ' element itself for the handler.
        For Each Item In FromList
            Dim MenuItem As New ToolStripMenuItem
            MenuItem.Text = Item.Name
            MenuItem.Tag = Item
            AddHandler MenuItem.Click, Func
            List.Add(MenuItem)
        Next
    End Sub

    Public Function dBToGain(dBVal As Double) As Double
        ' Converts an amplitude level: 0 dB gives 1, and -6 dB gives about 0.501.
        Return 10 ^ (dBVal / 20)
    End Function
    Public Function GainTodB(GainVal As Double) As Double
        ' Inverse of dBToGain. A gain of 0 gives negative infinity, and a negative gain gives NaN.
        Return 20 * Math.Log10(GainVal)
    End Function

End Module
End Namespace
