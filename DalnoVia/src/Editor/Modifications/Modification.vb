' Base for history entries: each subclass names its target, applies and reverts its change and
' describes it, while Editor stores entries and drives Apply and Revert.
Namespace Editor.Modifications
Public MustInherit Class Modification
    Public MustOverride Property OnObject As Object
    Public MustOverride Sub Apply()
    Public MustOverride Sub Revert()
    Public MustOverride ReadOnly Property Description As String
    Public Property OccuredAt As DateTime
    Public Property Direction As LastDirection
    Public MustOverride ReadOnly Property AffectsMultipleObjects As Boolean

End Class
End Namespace
