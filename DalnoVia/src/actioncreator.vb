Imports DalnoVia.Engine
Imports DalnoVia.Engine.Actions

''' <summary>
''' The Toolbox: a button for a new event and one for each kind of action, added at the selection
''' of its EventListViewer through Editor.ListAdd, so undo works and the list redraws.
''' </summary>
Public Class actioncreator
    Inherits UserControl

    Public Property EventListViewer As EventListViewer
    Private ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(Buttons)
        For Each kind In {"New Event", "Play Audio", "Delay"}
            Dim b As New Button With {.Text = kind, .Size = New Size(100, 60), .ForeColor = Color.White, .Tag = kind}
            AddHandler b.Click, AddressOf Create
            Buttons.Controls.Add(b)
        Next
    End Sub

    Public Property UseFlatStyle As Boolean
        Get
            Return CType(Buttons.Controls(0), Button).FlatStyle = FlatStyle.Flat
        End Get
        Set(value As Boolean)
            For Each b As Button In Buttons.Controls
                b.FlatStyle = If(value, FlatStyle.Flat, FlatStyle.Standard)
            Next
        End Set
    End Property

    ''' <summary>The selected event: the first selected one, or the event of the first selected action.</summary>
    Private Function SelectedEvent() As Evt
        For Each o In EventListViewer.GetSelectedObjects
            If TypeOf o Is Evt Then Return o
            If TypeOf o Is Action Then Return o.Parent
        Next
        Return Nothing
    End Function

    Private Sub Create(sender As Object, e As EventArgs)
        If EventListViewer Is Nothing OrElse EventListViewer.StartEventList Is Nothing Then Exit Sub
        Dim list = EventListViewer.StartEventList
        Dim ev = SelectedEvent()
        If sender.Tag = "New Event" Then
            Dim NewEvent As New Evt(Evt.DefaultName, list)
            Editor.ListAdd(list, list.Events, NewEvent, If(ev Is Nothing, -1, list.Events.IndexOf(ev) + 1))
            Exit Sub
        End If
        If ev Is Nothing Then Exit Sub
        Dim NewAction As Action = If(sender.Tag = "Play Audio", New PlayAudio, New DelayAction)
        NewAction.Parent = ev
        Editor.ListAdd(ev, ev.Actions, NewAction)
    End Sub
End Class
