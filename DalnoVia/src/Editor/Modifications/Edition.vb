' Records a single property change on one object through reflection. It captures the old value
' when constructed; Apply writes the new value and Revert writes back the old one, each setting
' Direction. Editor may overwrite PropertyNewValue later to merge successive edits into this
' entry.
Namespace Editor.Modifications
Public Class Edition
    Inherits Modification
    Public Overrides ReadOnly Property AffectsMultipleObjects As Boolean = False

    Public Property PropertyNewValue As Object
    Public Property PropertyPreviousValue As Object
    Public Property PropertyName As String
    Public Overrides Property OnObject As Object

    Public Sub New(OnObject As Object, PropertyName As String, PropertyValue As Object)
        Me.OnObject = OnObject
        Me.PropertyName = PropertyName
        PropertyNewValue = PropertyValue
        ' The old value is read here, so the entry must be built before the property is changed.
        PropertyPreviousValue = OnObject.GetType.GetProperty(PropertyName).GetValue(OnObject)
        OccuredAt = Now
    End Sub

    Public Overrides Sub Apply()
        OnObject.GetType.GetProperty(PropertyName).SetValue(OnObject, PropertyNewValue)
        Direction = LastDirection.Applied
    End Sub

    Public Overrides Sub Revert()
        OnObject.GetType.GetProperty(PropertyName).SetValue(OnObject, PropertyPreviousValue)
        Direction = LastDirection.Reverted
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            ' Name is read late-bound from the object; texts longer than 60 characters are cut to
            ' their first 50 plus "...".
            Description = "Change " + OnObject.Name + "'s " + PropertyName + " to " + Convert.ToString(PropertyNewValue)
            If Description.Length > 60 Then Description = Mid(Description, 1, 50) & "..."
        End Get
    End Property

End Class
End Namespace
