' Records removing one object from a list so it can be undone: each constructor captures the
' object and its position, Apply removes it by value and Revert puts it back at the captured
' position.
Namespace Editor.Modifications
Public Class ListRemoving
    Inherits Modification

    Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectToRemove As Object)
        Me.ParentObject = ParentObject
        Me.OnObject = OnList
        Me.ObjectToRemove = ObjectToRemove
        ' The position is taken before any removal, so Revert restores the item where it was
        ' rather than at the end.
        Me.ObjectIndex = OnObject.IndexOf(ObjectToRemove)

        Me.OccuredAt = Now
    End Sub

    Sub New(ParentObject As Object, OnList As IEnumerable(Of Object), ObjectIndex As Integer)
        Me.ParentObject = ParentObject
        Me.OnObject = OnList
        Me.ObjectToRemove = OnObject(ObjectIndex)
        Me.ObjectIndex = ObjectIndex
    End Sub


    Public Overrides Property OnObject

    Public Property ParentObject

    Public Property ObjectToRemove

    Public Property ObjectIndex As Integer

    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = False
    Public Overrides Sub Apply()
        ' OnObject is untyped, so Remove is resolved at run time and drops the first element equal
        ' to the object.
        Me.OnObject.Remove(Me.ObjectToRemove)
        ' Last instruction
        Me.Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        Me.OnObject.Insert(Me.ObjectIndex, Me.ObjectToRemove)
        ' Last instruction
        Me.Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Removed " + Me.ObjectToRemove.Name + " from " + Me.ParentObject.Name
        End Get
    End Property
End Class
End Namespace
