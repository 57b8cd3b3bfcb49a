Imports System.Reflection

''' <summary>
''' Pairs an object with one of its properties through reflection, so callers can later read or
''' write that property with GetValue and SetValue. The string constructor looks the property up by
''' name on the object's runtime type.
''' </summary>
Public Class PropertyApplicator
    Property Obj

    Property ObjProp As PropertyInfo

    Public Sub New()
    End Sub

    Public Sub New(Obj As Object, ObjProp As PropertyInfo)
        Me.Obj = Obj
        Me.ObjProp = ObjProp
    End Sub
    Public Sub New(Obj As Object, ObjProp As String)
        Me.Obj = Obj
        Me.ObjProp = Obj.GetType().GetProperty(ObjProp)
    End Sub

    Public Sub SetValue(value As Object)
        ObjProp.SetValue(Obj, value)
    End Sub

    Public Function GetValue() As Object
        Return ObjProp.GetValue(Obj)
    End Function

    Public Function IsSameAs(OtherPA As PropertyApplicator)
        ' Matches only when both hold the same object instance and the same PropertyInfo instance.
        Return Obj Is OtherPA.Obj And ObjProp Is OtherPA.ObjProp
    End Function
End Class
