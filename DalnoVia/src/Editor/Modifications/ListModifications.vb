Imports DalnoVia.Editor
Namespace Editor.Modifications
''' <summary>
''' Removing multiple elements of a <see cref="System.Collections.Generic.List(Of let)"/> and re-add them
''' </summary>
Partial Public Class ListMultipleRemoving : Inherits Modification
    ''' <summary>
    ''' Gets or sets the list / <see cref="System.Collections.Generic.IEnumerable(Of )"/> the elements were removed from
    ''' </summary>
    Public Overrides Property OnObject As Object
    ''' <summary>
    ''' Gets or sets the object the list belongs to
    ''' </summary>
    Public Property ParentObject As Object
    ''' <summary>
    ''' Gets or sets the objects that have been removed
    ''' </summary>
    Public Property ObjectToRemove As List(Of Object)
    ''' <summary>
    ''' Gets or sets the indexes the elements were at
    ''' </summary>
    Public Property ObjectIndex As List(Of Integer)

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = True

    ''' <summary>
    ''' Removing multiple elements from a list
    ''' </summary>
    ''' <param name="ParentObject">The object the list belongs to</param>
    ''' <param name="OnList">The list the elements have been removed from</param>
    ''' <param name="ObjectToRemove">The objects that were removed</param>
    Public Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToRemove As List(Of Object))
        Me.ParentObject = ParentObject
        OnObject = OnList
        Me.ObjectToRemove = ObjectToRemove
        Dim Idx As List(Of Integer) = New List(Of Integer)
        ' Positions are read while the items are still in the list, so build this record before
        ' removing them.
        For Each Obj In ObjectToRemove
            Idx.Add(IEnuIndexOf(OnList, Obj))
        Next
        ObjectIndex = Idx
        Me.OccuredAt = Now
    End Sub
    ''' <summary>
    ''' Removing multiple elements from a list
    ''' </summary>
    ''' <param name="ParentObject">The object the list belongs to</param>
    ''' <param name="OnList">The list the elements have been removed from</param>
    ''' <param name="ObjectIndex">The elements indexes in the list, in the order they were removed</param>
    Public Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectIndex As List(Of Integer))
        Me.ParentObject = ParentObject
        OnObject = OnList
        Dim ObjList As List(Of Object) = New List(Of Object)
        For Each Idx In ObjectIndex
            ' Items are looked up by position here, so the indexes must refer to the list before
            ' anything is removed.
            ObjList.Add(OnList(Idx))
        Next
        ObjectToRemove = ObjList
        Me.ObjectIndex = ObjectIndex
        Me.OccuredAt = Now
    End Sub

    Public Overrides Sub Apply()
        ' Removal goes by value, not by index. The stored indexes are used only by Revert.
        For Each Obj In ObjectToRemove
            OnObject.Remove(Obj)
        Next
        Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        ' Items go back one by one in stored order, and each index counts the items already put
        ' back. Ascending indexes meet this. Example: removing positions 1 and 3 from A,B,C,D
        ' leaves A,C. Inserting at 1 and then at 3 restores the list, while inserting at 3 first
        ' would be out of range.
        For x As Integer = 0 To ObjectToRemove.Count - 1
            OnObject.Insert(ObjectIndex(x), ObjectToRemove(x))
        Next
        Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            ' ParentObject, OnObject and the items are typed Object, so Name, Remove and Insert
            ' are late-bound and fail only at run time if the member is missing.
            Return "Removed " & ObjectToRemove.Count & " objects from " + ParentObject.Name
        End Get
    End Property
End Class
''' <summary>
''' A change in the index of an element in a <see cref="System.Collections.Generic.List(Of let)"/>
''' </summary>
Partial Public Class ListIndexChange : Inherits Modification
    ''' <summary>
    ''' Gets or sets the list / <see cref="System.Collections.Generic.IEnumerable(Of )"/> the index was changed on
    ''' </summary>
    Public Overrides Property OnObject As Object
    ''' <summary>
    ''' Gets or sets the object the list belongs to
    ''' </summary>
    Public Property ParentObject As Object
    ''' <summary>
    ''' Gets or sets the object that moved
    ''' </summary>
    Public Property ObjectToSwap As Object
    ''' <summary>
    ''' Gets or sets the new index of the element
    ''' </summary>
    Public Property NewIndex As Integer
    ''' <summary>
    ''' Gets or sets the old index of the element
    ''' </summary>
    Public Property OldIndex As Integer

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = False

    ''' <summary>
    ''' A change in the index of an element in a <see cref="System.Collections.Generic.List(Of let)"/>
    ''' </summary>
    ''' <param name="ParentObject">The object the list belongs to</param>
    ''' <param name="OnList">The list the index was changed on</param>
    ''' <param name="ObjectToSwap">The object that moved</param>
    ''' <param name="NewIndex">The objects new index in the list</param>
    Public Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToSwap As Object, NewIndex As Integer)
        Me.ParentObject = ParentObject
        OnObject = OnList
        Me.ObjectToSwap = ObjectToSwap
        ' OldIndex comes from the list's current state, so build this record before the move is
        ' made.
        OldIndex = IEnuIndexOf(OnList, ObjectToSwap)
        Me.NewIndex = NewIndex
        Me.OccuredAt = Now
    End Sub

    Public Overrides Sub Apply()
        IEnuIdxChange(OnObject, ObjectToSwap, NewIndex)
        Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        IEnuIdxChange(OnObject, ObjectToSwap, OldIndex)
        Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Moved " + ObjectToSwap.Name + " from position " + CStr(OldIndex) + " to " + CStr(NewIndex) + " in " + ParentObject.Name
        End Get
    End Property
End Class
Partial Public Class ListMultipleIndexChange : Inherits Modification
    ''' <summary>
    ''' Gets or sets the list / <see cref="System.Collections.Generic.IEnumerable(Of )"/> the elements were on the index was changed on
    ''' </summary>
    Public Overrides Property OnObject As Object
    ''' <summary>
    ''' Gets or sets the object the list belongs to
    ''' </summary>
    Public Property ParentObject As Object
    ''' <summary>
    ''' Gets or sets the objects that have been moved
    ''' </summary>
    Public Property ObjectToSwap As List(Of Object)
    ''' <summary>
    ''' Gets or sets the new indexes of the elements moved
    ''' </summary>
    Public Property NewIndex As List(Of Integer)
    ''' <summary>
    ''' Gets or sets the old indexes of the elements moved
    ''' </summary>
    Public Property OldIndex As List(Of Integer)

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = True

    ''' <summary>
    ''' A chenge in the index of elements in a <see cref="System.Collections.Generic.List(Of let)"/>
    ''' </summary>
    ''' <param name="ParentObject">The object the list belongs to</param>
    ''' <param name="OnList">The list the elements have been moved in</param>
    ''' <param name="ObjectToSwap">The objects that have moved</param>
    ''' <param name="NewIndex">The new indexes of the objects that have moved</param>
    Public Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToSwap As List(Of Object), NewIndex As List(Of Integer))
        Me.ParentObject = ParentObject
        OnObject = OnList
        Me.ObjectToSwap = ObjectToSwap
        Dim OldIdx As New List(Of Integer)
        For x As Integer = 0 To ObjectToSwap.Count - 1
            ' Old positions are read from the list as it is now, so build this record before the
            ' moves are made.
            OldIdx.Add(IEnuIndexOf(OnObject, ObjectToSwap(x)))
        Next
        OldIndex = OldIdx
        Me.NewIndex = NewIndex
        Me.OccuredAt = Now
    End Sub

    Public Overrides Sub Apply()
        ' SortElements reorders OldIndex, NewIndex and ObjectToSwap in place. These are the lists
        ' given to the constructor, not copies, so the caller sees the new order too. At least one
        ' element is required, since SortElements reads NewIndex(0).
        SortElements(LastDirection.Applied)
        For x As Integer = 0 To ObjectToSwap.Count - 1
            IEnuIdxChange(OnObject, ObjectToSwap(x), NewIndex(x))
        Next
        Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        SortElements(LastDirection.Reverted)
        For x As Integer = 0 To ObjectToSwap.Count - 1
            IEnuIdxChange(OnObject, ObjectToSwap(x), OldIndex(x))
        Next
        Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Moved " & ObjectToSwap.Count & " elements in " + ParentObject.Name
        End Get
    End Property
    Private Sub SortElements(sortDirection As LastDirection)
        ' Moves run one at a time on the same list, so their order decides whether an earlier move
        ' shifts an item that is moved later. The direction is judged from the first pair only,
        ' and is flipped for Revert because undoing swaps old and new positions.
        If sortDirection = LastDirection.Reverted Xor NewIndex(0) < OldIndex(0) Then
            For a As Integer = 0 To ObjectToSwap.Count - 1
                For b As Integer = 0 To ObjectToSwap.Count - 1
                    ' Sorts ascending by OldIndex, swapping all three lists at the same pair of
                    ' positions so each object stays with its indexes. Example: items at 3 and 5
                    ' moving to 1 and 2 are handled 3 first, then 5, so the first move leaves item
                    ' 5 where it was.
                    If OldIndex(b) < OldIndex(a) And a < b Then
                        Dim o As Integer = OldIndex(a)
                        OldIndex(a) = OldIndex(b)
                        OldIndex(b) = o
                        Dim n As Integer = NewIndex(a)
                        NewIndex(a) = NewIndex(b)
                        NewIndex(b) = n
                        Dim x = ObjectToSwap(a)
                        ObjectToSwap(a) = ObjectToSwap(b)
                        ObjectToSwap(b) = x
                    End If
                Next
            Next
        Else
            For a As Integer = 0 To ObjectToSwap.Count - 1
                For b As Integer = 0 To ObjectToSwap.Count - 1
                    ' Same sort, but descending by OldIndex.
                    If OldIndex(b) > OldIndex(a) And a < b Then
                        Dim o As Integer = OldIndex(a)
                        OldIndex(a) = OldIndex(b)
                        OldIndex(b) = o
                        Dim n As Integer = NewIndex(a)
                        NewIndex(a) = NewIndex(b)
                        NewIndex(b) = n
                        Dim x = ObjectToSwap(a)
                        ObjectToSwap(a) = ObjectToSwap(b)
                        ObjectToSwap(b) = x
                    End If
                Next
            Next
        End If
    End Sub
End Class
End Namespace
