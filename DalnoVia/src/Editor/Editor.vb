' Keeps an undo/redo history of changes made to project objects. Each public editing routine
' builds a Modification, applies it at once, records it with AddModification and then calls
' ModifDone. ModifDone marks the opened project as edited and raises ModificationDone.
' LastModificationIndex points at the most recently applied entry; Undo reverts that entry and
' steps back, and Redo steps forward and applies the next one. Repeated edits of the same property
' on the same object are merged into the last entry while nothing is redoable, so one Undo
' restores the value from before the whole run.
Imports DalnoVia.Editor.Modifications
Namespace Editor
Module Editor

    Private ModificationsList As New List(Of Modification)
    ''' <summary>
    ''' -1 means no entry is currently applied; entries above this index are the ones Redo can
    ''' reapply.
    ''' </summary>
    Private LastModificationIndex As Integer = -1
    Public ReadOnly Property CanUndo As Boolean
        Get
            ' True whenever an applied entry exists at or below the index.
            Return ModificationsList.Count > 0 And LastModificationIndex >= 0
        End Get
    End Property
    Public ReadOnly Property CanRedo As Boolean
        Get
            ' Example: with three entries all undone, -1 < 2 is true; with an empty list, -1 < -1
            ' is false.
            Return LastModificationIndex < ModificationsList.Count - 1
        End Get
    End Property


    Public ReadOnly Property LastModification As Modification
        Get
            If CanUndo = False Then Return Nothing
            Return ModificationsList(LastModificationIndex)
        End Get
    End Property

    Public ReadOnly Property NextModification As Modification
        Get
            If CanRedo = False Then Return Nothing
            Return ModificationsList(LastModificationIndex + 1)
        End Get
    End Property

    Public ReadOnly Property ModificationCount() As Integer
        Get
            Return ModificationsList.Count
        End Get
    End Property

#Region "Routines classiques"

    Public Sub Edit(OnObject As Object, PropertyName As String, PropertyValue As Object)
        ' Merge case: the last entry is an Edition on the very same object instance and property,
        ' and nothing is redoable, so that last entry is the current one. Only its new value
        ' changes and the index stays put. Its previous value keeps the one captured by the first
        ' edit. So setting a name from "X" to "A", then "AB", then "ABC" leaves one entry that
        ' undoes to "X".
        If (CanUndo AndAlso TypeOf ModificationsList.Last Is Edition AndAlso CType(ModificationsList.Last, Edition).OnObject Is OnObject AndAlso (CType(ModificationsList.Last, Edition).PropertyName = PropertyName)) And CanRedo = False Then
            Dim ModifInfo As Edition = ModificationsList.Last
            ModifInfo.PropertyNewValue = PropertyValue
            ModifInfo.Apply()
            ModifDone(ModifInfo)
        Else
            ' An edit that would not change the value adds no entry and does not mark the project
            ' edited; Object.Equals also treats two Nothing values as equal.
            If Object.Equals(OnObject.GetType.GetProperty(PropertyName).GetValue(OnObject), PropertyValue) Then Exit Sub
            Dim ModifInfo As New Edition(OnObject, PropertyName, PropertyValue)
            ModifInfo.Apply()
            AddModification(ModifInfo)

            ModifDone(ModifInfo)
        End If
    End Sub

    Public Sub EditMultiple(OnObject As List(Of Object), PropertyName As String, PropertyValue As Object)
        ' The list is compared by reference, so merging only happens when the caller passes the
        ' same List instance again. This path has no equal-value check.
        If (CanUndo AndAlso TypeOf ModificationsList.Last Is MultipleEdition AndAlso CType(ModificationsList.Last, MultipleEdition).OnObject Is OnObject AndAlso (CType(ModificationsList.Last, MultipleEdition).PropertyName = PropertyName)) And CanRedo = False Then
            Dim ModifInfo As MultipleEdition = ModificationsList.Last
            ModifInfo.PropertyNewValue = PropertyValue
            ModifInfo.Apply()
            ModifDone(ModifInfo)
        Else
            Dim ModifInfo As New MultipleEdition(OnObject, PropertyName, PropertyValue)
            ModifInfo.Apply()
            AddModification(ModifInfo)

            ModifDone(ModifInfo)
        End If
    End Sub

    Public Sub ListAdd(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToAdd As Object, Optional Index As Integer = -1)
        Dim ModifInfo As New ListAdding(ParentObject, OnObject, ObjectToAdd, Index)
        ' Apply runs before the entry is recorded, so if Apply throws, the history and the edited
        ' flag are left untouched.
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListMultipleAdd(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToAdd As List(Of Object), Optional Index As List(Of Integer) = Nothing)
        Dim ModifInfo As New ListMultipleAdding(ParentObject, OnObject, ObjectToAdd, Index)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListRemove(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToRemove As Object)
        Dim ModifInfo As New ListRemoving(ParentObject, OnObject, ObjectToRemove)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListRemove(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectIndex As Integer)
        Dim ModifInfo As New ListRemoving(ParentObject, OnObject, ObjectIndex)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListMultipleRemove(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToRemove As List(Of Object))
        Dim ModifInfo As New ListMultipleRemoving(ParentObject, OnObject, ObjectToRemove)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListMultipleRemove(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectIndex As List(Of Integer))
        Dim ModifInfo As New ListMultipleRemoving(ParentObject, OnObject, ObjectIndex)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListIndexChange(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToSwap As Object, NewIndex As Integer)
        Dim ModifInfo As New ListIndexChange(ParentObject, OnObject, ObjectToSwap, NewIndex)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    Public Sub ListMultipleIndexChange(Of T)(ParentObject As Object, OnObject As List(Of T), ObjectToSwap As List(Of Object), NewIndex As List(Of Integer))
        Dim ModifInfo As New ListMultipleIndexChange(ParentObject, OnObject, ObjectToSwap, NewIndex)
        ModifInfo.Apply()
        AddModification(ModifInfo)

        ModifDone(ModifInfo)
    End Sub

    ''' <summary>
    ''' List types are recognised by their type name prefix and searched with a late-bound IndexOf,
    ''' which compares with Equals. Other sequences are scanned by reference identity, and -1 is
    ''' returned when nothing matches.
    ''' </summary>
    Public Function IEnuIndexOf(oldenum As IEnumerable, obj As Object) As Object
        If oldenum.GetType.ToString.ToLower.StartsWith("system.collections.generic.list") Then
            Return CType(oldenum, Object).IndexOf(obj)
        Else
            Dim i As Integer = 0
            For Each element In oldenum
                If element Is obj Then Return i
                i += 1
            Next
            Return -1
        End If
    End Function

    ''' <summary>
    ''' For non-list types, a new instance of the same type is built through its parameterless
    ''' constructor and a late-bound Add. Every element that is reference-equal to obj is dropped.
    ''' The caller's variable is then replaced through ByRef.
    ''' </summary>
    Public Sub IEnuRemove(ByRef oldenum As IEnumerable(Of Object), obj As Object)
        If oldenum.GetType.ToString.ToLower.StartsWith("system.collections.generic.list") Then
            CType(oldenum, Object).Remove(obj)
        Else
            Dim newenum As Object = Activator.CreateInstance(oldenum.GetType)
            For Each element In oldenum
                If element IsNot obj Then newenum.Add(element)
            Next
            oldenum = newenum
        End If
    End Sub

    ''' <summary>
    ''' In the rebuild path, obj goes in just before the element at position index. For example,
    ''' [a,b,c] with index 1 gives [a,obj,b,c]; an index equal to or past the count adds nothing.
    ''' </summary>
    Public Sub IEnuInsert(ByRef oldenum As IEnumerable(Of Object), obj As Object, index As Integer)
        If oldenum.GetType.ToString.ToLower.StartsWith("system.collections.generic.list") Then
            CType(oldenum, Object).Insert(index, obj)
        Else
            Dim newenum As Object = Activator.CreateInstance(oldenum.GetType)
            Dim i As Integer = 0
            For Each element In oldenum
                If i = index Then newenum.Add(obj)
                newenum.Add(element)
                i += 1
            Next
            oldenum = newenum
        End If
    End Sub

    ''' <summary>
    ''' In the rebuild path, i counts original positions, including obj's own slot. For example,
    ''' [a,obj,b,c] with newindex 3 gives [a,b,obj,c].
    ''' </summary>
    Public Sub IEnuIdxChange(ByRef oldenum As IEnumerable(Of Object), obj As Object, newindex As Integer)
        If oldenum.GetType.ToString.ToLower.StartsWith("system.collections.generic.list") Then
            Dim index As Integer = CType(oldenum, Object).IndexOf(obj)
            CType(oldenum, Object).Remove(obj)
            CType(oldenum, Object).Insert(newindex, obj)
        Else
            Dim newenum As Object = Activator.CreateInstance(oldenum.GetType)
            Dim i As Integer = 0
            For Each element In oldenum
                If i = newindex Then newenum.Add(obj)
                If element IsNot obj Then newenum.Add(element)
                i += 1
            Next
            oldenum = newenum
        End If
    End Sub

#End Region

#Region "Historique"

    Public Event ModificationDone(Modification As Modification)
    ''' <summary>
    ''' Runs after every apply, undo and redo, so even undoing back to the start leaves the project
    ''' marked edited.
    ''' </summary>
    Private Sub ModifDone(modif As Modification)
        MainProject.OpenedProject.Edited = True
        RaiseEvent ModificationDone(modif)
    End Sub

    Public Sub Undo()
        If CanUndo Then
            ' The event is raised before the index moves back, so handlers still see the reverted
            ' entry as LastModification.
            ModificationsList(LastModificationIndex).Revert()
            ModifDone(ModificationsList(LastModificationIndex))
            LastModificationIndex -= 1
        End If
    End Sub

    Public Sub Redo()
        If CanRedo Then
            ' The index moves first, so handlers see the reapplied entry as LastModification.
            LastModificationIndex += 1
            ModificationsList(LastModificationIndex).Apply()
            ModifDone(ModificationsList(LastModificationIndex))
        End If
    End Sub

    Private Sub AddModification(Modif As Modification)
        ' Drops the redo tail before appending. For example, with five entries and the index at 2,
        ' entries 4 and 3 are removed and the new one becomes index 3.
        While ModificationsList.Count - 1 > LastModificationIndex
            ModificationsList.Remove(ModificationsList.Last)
        End While
        ModificationsList.Add(Modif)
        LastModificationIndex += 1
    End Sub

#End Region

End Module
End Namespace
