' Records adding one object to a list so the editor can apply and undo it; the constructor only
' stores the list, item and index, Apply inserts, Revert removes the item by value, and each ends
' by setting Direction.
Namespace Editor.Modifications
Public Class ListAdding
    Inherits Modification

    Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToAdd As Object, Optional AddAtIndex As Integer = -1)
        Me.ParentObject = ParentObject
        Me.OnObject = OnList
        Me.ObjectToAdd = ObjectToAdd
        Me.ObjectIndex = AddAtIndex
        Me.OccuredAt = Now
    End Sub

    Public Overrides Property OnObject

    Public Property ParentObject

    Public Property ObjectToAdd

    Public Property ObjectIndex As Integer

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = False
    Public Overrides Sub Apply()
        ' An index of -1 means append; the end position is saved so a re-Apply after Revert
        ' inserts at the same slot, e.g. a 3-item list records 3.
        If Me.ObjectIndex = -1 Then
            Me.ObjectIndex = Me.OnObject.Count
            Me.OnObject.Add(Me.ObjectToAdd)
        Else
            Me.OnObject.Insert(Me.ObjectIndex, Me.ObjectToAdd)
        End If
        ' Last instruction
        Me.Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        Me.OnObject.Remove(Me.ObjectToAdd)
        ' Last instruction
        Me.Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Add " + Me.ObjectToAdd.Name + " to " + Me.ParentObject.Name
        End Get
    End Property
End Class
End Namespace
