' Records adding several objects to a list as one undoable step: the constructor fills in any
' missing target indices and sorts the index list and the object list together, then Apply inserts
' them in that order and Revert removes each by value.
Namespace Editor.Modifications
Public Class ListMultipleAdding
    Inherits Modification

    Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToAdd As List(Of Object), Optional ByVal AddAtIndex As List(Of Integer) = Nothing)
        Me.ParentObject = ParentObject
        Me.OnObject = OnList
        Me.ObjectToAdd = ObjectToAdd
        Me.ObjectIndex = AddAtIndex
        Me.OccuredAt = Now

        ' Precalculating the indices
        Dim NextIndex
        ' With no indices given, the objects go at consecutive positions after the current end,
        ' e.g. Count 4 and three objects gives 4, 5, 6.
        If Me.ObjectIndex Is Nothing Then
            Me.ObjectIndex = New List(Of Integer)
            NextIndex = Me.OnObject.Count
            For Each i In Me.ObjectToAdd
                Me.ObjectIndex.Add(NextIndex)
                NextIndex += 1
            Next
        End If

        ' Reordering them by increasing order because when applying
        ' This mod, I want it to reinsert Them in the right order
        For i As Integer = 0 To Me.ObjectToAdd.Count - 1
            For j As Integer = 0 To Me.ObjectToAdd.Count - 1
                ' Swaps whenever a later slot holds a smaller index, moving the object along so
                ' pairs stay matched; indices 5, 2, 3 become 2, 5, 3 then 2, 3, 5.
                If Me.ObjectIndex(j) < Me.ObjectIndex(i) And i < j Then
                    Dim k As Integer = Me.ObjectIndex(i) ' tmp
                    Me.ObjectIndex(i) = Me.ObjectIndex(j)
                    Me.ObjectIndex(j) = k

                    Dim l = Me.ObjectToAdd(i) ' tmp
                    Me.ObjectToAdd(i) = Me.ObjectToAdd(j)
                    Me.ObjectToAdd(j) = l
                End If
            Next
        Next
    End Sub

    Public Overrides Property OnObject

    Public Property ParentObject

    Public Property ObjectToAdd As List(Of Object)

    Public Property ObjectIndex As List(Of Integer)

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = True
    Public Overrides Sub Apply()
        For i As Integer = 0 To Me.ObjectToAdd.Count - 1
            ' In ascending order each index is a position in the final list, since every earlier
            ' insert lands before it.
            Me.OnObject.Insert(Me.ObjectIndex(i), Me.ObjectToAdd(i))
        Next
        ' Last instruction
        Me.Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        For i As Integer = 0 To Me.ObjectToAdd.Count - 1
            Me.OnObject.Remove(Me.ObjectToAdd(i))
        Next
        ' Last instruction
        Me.Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Add " + CStr(Me.ObjectToAdd.Count) + " elements to " + Me.ParentObject.Name
        End Get
    End Property
End Class
End Namespace
