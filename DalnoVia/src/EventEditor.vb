' Edits one event through a grid of labelled controls, each change passed to Edit with the
' property's name as a string. EditedObject must be set before the control loads, since Load reads
' it straight into the controls. While the controls are filled, the bypass flag is held so their
' change handlers don't send the values back as edits. A length-mode change re-shows the times
' because the mode decides whether the length box can be used.
Imports DalnoVia.Engine
Imports DalnoVia.Editor
Imports DalnoVia.Utility

''' <summary>
''' The editor panel of an event: its own properties, each edited through Editor.Edit so undo and
''' the list's redraw work.
''' </summary>
Public Class EventEditor
    Inherits UserControl

    Public EditedObject As Evt
    ''' <summary>
    ''' Starts True so change events raised before Load, when EditedObject may still be unset, are
    ''' ignored.
    ''' </summary>
    Private bypass As Boolean = True

    Private ReadOnly Table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 4, .AutoScroll = True}
    Private WithEvents NameBox As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents CommentBox As New TextBox With {.Dock = DockStyle.Fill}
    Private WithEvents ColorBox As New colorchooser With {.Dock = DockStyle.Fill, .Height = 23}
    Private WithEvents LoopBox As New NumericUpDown With {.Minimum = -1, .Maximum = 10000}
    Private WithEvents LengthModeBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Private WithEvents LengthBox As New TimeTextBox With {.Dock = DockStyle.Fill}
    Private WithEvents PreRollBox As New TimeTextBox With {.Dock = DockStyle.Fill}
    Private WithEvents PostRollBox As New TimeTextBox With {.Dock = DockStyle.Fill}

    Public Sub New()
        ForeColor = Color.White
        LengthModeBox.Items.AddRange([Enum].GetNames(GetType(Evt.LengthModes)))
        ' Eight label and control pairs fill the four-column table in order, two pairs to a row,
        ' giving four rows.
        Dim fields = {("Name", CType(NameBox, Control)), ("Comment", CommentBox), ("Color", ColorBox), ("Loops (-1: infinite)", LoopBox),
                      ("Length mode", LengthModeBox), ("Length", LengthBox), ("Pre roll", PreRollBox), ("Post roll", PostRollBox)}
        For Each f In fields
            Table.Controls.Add(New Label With {.Text = f.Item1, .AutoSize = True, .Anchor = AnchorStyles.Left})
            Table.Controls.Add(f.Item2)
        Next
        Controls.Add(Table)
    End Sub

    Private Sub EventEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bypass = True
        NameBox.Text = EditedObject.Name
        CommentBox.Text = EditedObject.Comment
        ColorBox.Color = EditedObject.Color
        LoopBox.Value = EditedObject.LoopEvent
        ' The combo's items come from GetNames, which orders names by value, so index and mode
        ' line up when the modes run 0, 1, 2 and so on.
        LengthModeBox.SelectedIndex = EditedObject.LengthMode
        ShowTimes()
        bypass = False
    End Sub

    Private Sub ShowTimes()
        LengthBox.Text = Utils.GetTimeAsString(CLng(EditedObject.Length), True)
        ' Length can be typed only for FixedOnly and for any mode with a higher value.
        LengthBox.Enabled = EditedObject.LengthMode >= Evt.LengthModes.FixedOnly
        PreRollBox.Text = Utils.GetTimeAsString(CLng(EditedObject.PreRoll), True)
        PostRollBox.Text = Utils.GetTimeAsString(CLng(EditedObject.PostRoll), True)
    End Sub

    Private Sub NameBox_TextChanged(sender As Object, e As EventArgs) Handles NameBox.TextChanged
        If Not bypass Then Edit(EditedObject, "Name", NameBox.Text)
    End Sub

    Private Sub CommentBox_TextChanged(sender As Object, e As EventArgs) Handles CommentBox.TextChanged
        If Not bypass Then Edit(EditedObject, "Comment", CommentBox.Text)
    End Sub

    Private Sub ColorBox_ColorChanged(color As Color) Handles ColorBox.ColorChanged
        If Not bypass Then Edit(EditedObject, "Color", color)
    End Sub

    Private Sub LoopBox_ValueChanged(sender As Object, e As EventArgs) Handles LoopBox.ValueChanged
        If Not bypass Then Edit(EditedObject, "LoopEvent", CInt(LoopBox.Value))
    End Sub

    Private Sub LengthModeBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LengthModeBox.SelectedIndexChanged
        If bypass Then Exit Sub
        Edit(EditedObject, "LengthMode", CType(LengthModeBox.SelectedIndex, Evt.LengthModes))
        ' Guarded so that refreshing the time boxes can't feed back into new edits.
        bypass = True
        ShowTimes()
        bypass = False
    End Sub

    ''' <summary>A time is written when its box is left, so a half-typed value is not applied.</summary>
    Private Sub TimeBox_Leave(sender As Object, e As EventArgs) Handles LengthBox.Leave, PreRollBox.Leave, PostRollBox.Leave
        If bypass Then Exit Sub
        ' Any sender that is neither the length nor the pre-roll box is taken as the post-roll
        ' box.
        Dim name = If(sender Is LengthBox, "Length", If(sender Is PreRollBox, "PreRoll", "PostRoll"))
        ' Parses the text back into a number with GetTimeAsInteger, the reverse of the
        ' GetTimeAsString display in ShowTimes.
        Edit(EditedObject, name, Utils.GetTimeAsInteger(sender.Text))
    End Sub
End Class
