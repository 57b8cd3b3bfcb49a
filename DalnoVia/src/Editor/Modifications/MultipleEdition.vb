' Sets one named property to the same value on several objects through reflection, keeping each
' object's prior value so the change can be undone; the constructor snapshots the old values,
' Apply writes the new one to all, Revert restores them.
Namespace Editor.Modifications
Public Class MultipleEdition
    Inherits Modification

    ' Each OnObject is supposed to be of the same type
    Sub New(OnObject As List(Of Object), PropertyName As String, PropertyValue As Object)
        Me.OnObject = OnObject
        Me.PropertyName = PropertyName
        Me.PropertyNewValue = PropertyValue
        Me.PropertyPreviousValue = New List(Of Object)
        For Each h In OnObject
            ' Snapshot order follows the enumeration of OnObject, and Revert relies on that same
            ' order to pair each object with its own old value.
            Me.PropertyPreviousValue.Add(h.GetType.GetProperty(PropertyName).GetValue(h))
        Next
        Me.OccuredAt = Now
    End Sub

    Public Property PropertyNewValue As Object
    Public Property PropertyPreviousValue As Object
    Public Property PropertyName As String
    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = True
    Public Overrides Sub Apply()
        For Each h In Me.OnObject
            h.GetType.GetProperty(PropertyName).SetValue(h, PropertyNewValue)
        Next
        ' Last instruction
        Me.Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        Dim i As Integer = 0
        For Each h In Me.OnObject
            h.GetType.GetProperty(PropertyName).SetValue(h, PropertyPreviousValue(i))
            i += 1
        Next
        ' Last instruction
        Me.Direction = LastDirection.Reverted
    End Sub

    Public Overrides Property OnObject

    Public Overrides ReadOnly Property Description As String
        Get
            Dim h As String = "Change " & PropertyName & " of " & Me.OnObject.Count & "elements to " & Convert.ToString(PropertyNewValue)
            ' Limit the length of the description
            If h.Length > 60 Then h = Mid(h, 1, 50) & "..."
            Return h
        End Get
    End Property
End Class
End Namespace
