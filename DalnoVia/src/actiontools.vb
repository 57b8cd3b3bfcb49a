' Binds one action to its editing widgets and mirrors each edit into the action's row in a list
' view. Assigning action copies its fields into the widgets, and each change handler then writes
' the widget value back to the action. Most handlers also rewrite the matching named column of
' actionline, found in actionhost through GetCorrectColumn, so both must be set before edits
' arrive. Cue edits reach the action through the cue editor's CueListEdited event.
Imports DalnoVia.Engine.Actions
Imports DalnoVia.Utility

Public Class actiontools
    Public actionline As ListViewItem
    Public actionhost As ListView
    Private act As Engine.Actions.Action
    Public Property action As Engine.Actions.Action
        Get
            Return act
        End Get
        Set(value As Engine.Actions.Action)
            ' The backing field is stored before the widgets are filled, so the change handlers
            ' fired by those assignments write the same values back and refresh the row.
            Me.act = value
            If act Is Nothing = True Then Exit Property
            ComboBox1.SelectedIndex = act.StartPoint
            MaskedTextBox1.Text = DalnoVia.Utility.GetTimeAsString(act.PreRoll, True)
            MaskedTextBox2.Text = DalnoVia.Utility.GetTimeAsString(act.PostRoll, True)
            CheckBox1.Checked = act.HasDifferentColor
            Colorchooser1.Color = act.Color
            TextBox2.Text = act.Comment
            Cueseditor1.Cues = act.Cues
        End Set
    End Property

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If action Is Nothing = True Then Exit Sub
        Me.action.StartPoint = ComboBox1.SelectedIndex
    End Sub

    Private Sub MaskedTextBox1_TextChanged(sender As Object, e As EventArgs) Handles MaskedTextBox1.TextChanged
        If action Is Nothing = True Then Exit Sub
        action.PreRoll = GetTimeAsInteger(CleanMaskedTextBox(sender))
        ' The row text is formatted with GetTimeAsString(..., False), while the setter fills the
        ' boxes with the True form.
        GetCorrectColumn(actionline, actionhost, "Pre Roll").Text = DalnoVia.Utility.GetTimeAsString(GetTimeAsInteger(CleanMaskedTextBox(sender)), False)
    End Sub
    Private Sub MaskedTextBox3_TextChanged(sender As Object, e As EventArgs) Handles MaskedTextBox3.TextChanged
        ' The handler runs only while this box is enabled. It also pushes the new Length into the
        ' cue editor so both stay in step.
        If MaskedTextBox3.Enabled = True Then
            action.Length = GetTimeAsInteger(CleanMaskedTextBox(sender))
            GetCorrectColumn(actionline, actionhost, "Length").Text = DalnoVia.Utility.GetTimeAsString(action.Length, False)
            Cueseditor1.Length = action.Length
        End If
    End Sub
    Private Sub MaskedTextBox2_TextChanged(sender As Object, e As EventArgs) Handles MaskedTextBox2.TextChanged
        If action Is Nothing = True Then Exit Sub
        action.PostRoll = GetTimeAsInteger(CleanMaskedTextBox(sender))
        GetCorrectColumn(actionline, actionhost, "Post Roll").Text = DalnoVia.Utility.GetTimeAsString(GetTimeAsInteger(CleanMaskedTextBox(sender)), False)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged
        If action Is Nothing = True Then Exit Sub
        action.HasDifferentColor = CheckBox1.Checked
        ' The row uses the action's own colour only when HasDifferentColor is set, and otherwise
        ' falls back to the parent's colour.
        If action.HasDifferentColor = True Then
            actionline.ForeColor = action.Color
        Else
            actionline.ForeColor = action.Parent.Color
        End If
    End Sub

    Private Sub ColorChooser1_ColorChanged(color As Drawing.Color) Handles Colorchooser1.ColorChanged
        If action Is Nothing = True Then Exit Sub
        action.Color = color
        ' A colour picked while HasDifferentColor is off is stored but leaves the row colour
        ' unchanged.
        If action.HasDifferentColor = True Then actionline.ForeColor = action.Color
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If action Is Nothing = True Then Exit Sub
        action.Comment = TextBox2.Text
        GetCorrectColumn(actionline, actionhost, "Comments").Text = TextBox2.Text
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ExpandCuesView()
    End Sub

    Public Sub refreshcues(cuelist As List(Of Cue)) Handles Cueseditor1.CueListEdited
        ' The column shows the count with a suffix, so three cues give "3 Cues".
        GetCorrectColumn(actionline, actionhost, "Cues").Text = cuelist.Count & " Cues"
        action.Cues = cuelist
    End Sub

    Public Sub ExpandCuesView()
        ' Disposing the button leaves no way to trigger the expansion a second time through it,
        ' and the control grows by 350 pixels.
        Button4.Dispose()
        TableLayoutPanel3.SetColumnSpan(Label4, 4)
        Label4.TextAlign = ContentAlignment.MiddleCenter
        Me.Size = New Size(Me.Size.Width, Me.Size.Height + 350)
        RaiseEvent CuesEditorOpened()
    End Sub
    Public Event CuesEditorOpened()
    Public ReadOnly Property WidthFirstColumn As Integer
        Get
            ' Adds 6 to the width of the control in column 0, row 0.
            Return CInt(TableLayoutPanel3.GetControlFromPosition(0, 0).Width + 6)
        End Get
    End Property
End Class
