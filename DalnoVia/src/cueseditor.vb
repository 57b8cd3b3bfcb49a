Imports DalnoVia.Utility

''' <summary>
''' Edits a list of cues: add, rename, remove and set their positions within Length. Raises
''' CueListEdited after each change.
''' </summary>
Public Class cueseditor
    Inherits UserControl

    Public Event CueListEdited(cuelist As List(Of Cue))
    Public Property Length As ULong

    Private ReadOnly List As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False}
    Private ReadOnly CueName As New TextBox With {.Width = 160}
    ''' <summary>
    ''' Its text goes through Utils.CleanMaskedTextBox and Utils.GetTimeAsInteger when a cue is
    ''' added or applied. It is filled with GetTimeAsString when a cue is selected.
    ''' </summary>
    Private ReadOnly Position As New MaskedTextBox With {.Mask = "00:00:00:00:000", .Width = 110}
    Private ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
    ''' <summary>
    ''' This field holds the caller's own list, not a copy, so Add and Remove change that list in
    ''' place.
    ''' </summary>
    Private _Cues As List(Of Cue)

    Public Sub New()
        List.Columns.Add("Cue", 200)
        List.Columns.Add("Position", 120)
        Controls.Add(List)
        Controls.Add(Buttons)
        Buttons.Controls.Add(CueName)
        Buttons.Controls.Add(Position)
        For Each b In {"Add", "Apply", "Remove"}
            Dim button As New Button With {.Text = b, .AutoSize = True}
            AddHandler button.Click, AddressOf ButtonClick
            Buttons.Controls.Add(button)
        Next
        AddHandler List.SelectedIndexChanged, AddressOf Selected
    End Sub

    Public Property Cues As List(Of Cue)
        Get
            Return _Cues
        End Get
        Set(value As List(Of Cue))
            _Cues = value
            ShowCues()
        End Set
    End Property

    Private Sub ShowCues()
        List.Items.Clear()
        If _Cues Is Nothing Then Exit Sub
        For Each c In _Cues
            ' Each row keeps its Cue in Tag, which Selected and ButtonClick read back.
            List.Items.Add(New ListViewItem({c.Name, Utils.GetTimeAsString(CLng(c.Position), False)}) With {.Tag = c})
        Next
    End Sub

    Private Sub Selected(sender As Object, e As EventArgs)
        If List.SelectedItems.Count = 0 Then Exit Sub
        Dim c As Cue = List.SelectedItems(0).Tag
        CueName.Text = c.Name
        Position.Text = Utils.GetTimeAsString(CLng(c.Position), True)
    End Sub

    Private Sub ButtonClick(sender As Object, e As EventArgs)
        ' With no list set, the first button click creates one, and CueListEdited then hands out
        ' that new list.
        If _Cues Is Nothing Then _Cues = New List(Of Cue)
        Dim selection As Cue = If(List.SelectedItems.Count = 0, Nothing, List.SelectedItems(0).Tag)
        ' Apply has no case of its own. It only runs the shared update below on the selected cue,
        ' and with nothing selected it just redraws and raises the event.
        Select Case sender.Text
            Case "Add"
                ' The new cue falls through to the shared update below, so its name and position
                ' come from the two input fields.
                selection = New Cue With {.Color = Color.White}
                _Cues.Add(selection)
            Case "Remove"
                If selection Is Nothing Then Exit Sub
                _Cues.Remove(selection)
                ' Clearing selection keeps the update below from touching the removed cue.
                selection = Nothing
        End Select
        If selection IsNot Nothing Then
            selection.Name = CueName.Text
            ' The position is capped at Length. For example, with Length 5000, a typed time
            ' converting to 8000 is stored as 5000.
            selection.Position = Math.Min(Utils.GetTimeAsInteger(Utils.CleanMaskedTextBox(Position)), Length)
        End If
        ShowCues()
        RaiseEvent CueListEdited(_Cues)
    End Sub
End Class
