Namespace InterfaceSystem
Public Class UILink
    ''' <summary>
    ''' The interface object (ex: listbox) to link to something.
    ''' </summary>
    Public UIObject As Control

    ''' <summary>
    ''' The property of the interface object responsible of displaying the linked info.
    ''' </summary>
    Public UIObjectProperty As String

    ''' <summary>
    ''' The information (ex: Evt) object to link to the interface element. This can be a local panel.
    ''' </summary>
    Public DestinationObject As Object

    ''' <summary>
    ''' The property of the information object responsible of displaying the value.
    ''' </summary>
    Public DestinationObjectProperty As String

    Public Sub New(UIObject As Control, UIObjectProperty As String, DestinationObject As Object, DestinationObjectProperty As String, Optional DoNotLoad As Boolean = False)
        Me.UIObject = UIObject
        Me.UIObjectProperty = UIObjectProperty

        Me.DestinationObject = DestinationObject
        Me.DestinationObjectProperty = DestinationObjectProperty

        ' Unless DoNotLoad is set, the destination property's current value is copied into the
        ' control once, at construction. Both names must match public instance properties with
        ' compatible types, or this line throws.
        If Not DoNotLoad Then UIObject.GetType.GetProperty(Me.UIObjectProperty).SetValue(UIObject, Me.DestinationObject.GetType.GetProperty(Me.DestinationObjectProperty).GetValue(DestinationObject))
    End Sub
End Class

''' <summary>
''' Groups the UILinks that belong to one form.
''' </summary>
Public Class FormLinks
    Public Form As Form
    Public UILinks As New List(Of UILink)

    Public Sub New(ByVal Form As Form)
        Me.Form = Form
    End Sub
End Class
End Namespace
