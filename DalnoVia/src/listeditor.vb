Imports System.Collections.Specialized
Imports System.IO

''' <summary>
''' Edits a list of names: the files of a folder (rename, delete) or a list of strings (remove,
''' reorder). InitialList gives the edited list after OK, the given one otherwise.
''' </summary>
Public Class listeditor
    Inherits Form

    ''' <summary>
    ''' Set only by the folder constructor. Delete and Rename combine it with an item's name to get
    ''' the file's path.
    ''' </summary>
    Private ReadOnly Folder As String
    ''' <summary>
    ''' Set only by the StringCollection constructor, and returned unchanged by InitialList when the
    ''' dialog was not confirmed.
    ''' </summary>
    Private ReadOnly Original As StringCollection
    Private ReadOnly Items As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Right, .FlowDirection = FlowDirection.TopDown, .Width = 110}

    Public Sub New(folder As String)
        ' A missing folder gives an empty list instead of an exception. Only file names are
        ' listed, which is why Delete and Rename rebuild full paths from Folder.
        Me.New(If(Directory.Exists(folder), Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).ToArray, {}), {"Rename", "Delete", "Close"})
        Me.Folder = folder
    End Sub

    Public Sub New(list As StringCollection)
        ' The names are copied into the list box, so edits leave the given collection untouched.
        Me.New(If(list Is Nothing, {}, list.Cast(Of String).ToArray), {"Up", "Down", "Remove", "OK", "Cancel"})
        Original = list
    End Sub

    Private Sub New(names As String(), commands As String())
        Text = "List editor"
        Size = New Size(500, 350)
        Controls.Add(Items)
        Controls.Add(Buttons)
        Items.Items.AddRange(names)
        For Each c In commands
            Dim b As New Button With {.Text = c, .Width = 100}
            AddHandler b.Click, AddressOf Command
            Buttons.Controls.Add(b)
        Next
    End Sub

    Public ReadOnly Property InitialList As StringCollection
        Get
            ' In folder mode Original is Nothing, so a dialog that was not confirmed gives a new
            ' empty collection.
            If DialogResult <> DialogResult.OK Then Return If(Original, New StringCollection)
            Dim result As New StringCollection
            result.AddRange(Items.Items.Cast(Of String).ToArray)
            Return result
        End Get
    End Property

    ''' <summary>Moves the selected item one place up or down, never past either end (ordereditor uses it too).</summary>
    Friend Shared Sub MoveSelected(items As ListBox, up As Boolean)
        Dim i = items.SelectedIndex
        Dim j = If(up, i - 1, i + 1)
        ' For example, Up on index 0 gives j = -1, and Down on the last item gives j equal to
        ' Count; in both cases nothing moves.
        If i < 0 OrElse j < 0 OrElse j >= items.Items.Count Then Exit Sub
        Dim item = items.Items(i)
        items.Items.RemoveAt(i)
        items.Items.Insert(j, item)
        items.SelectedIndex = j
    End Sub

    Private Sub Command(sender As Object, e As EventArgs)
        Dim i = Items.SelectedIndex
        Select Case sender.Text
            Case "OK", "Close"
                ' Close shares the OK result, so in folder mode InitialList returns the names
                ' shown after renames and deletions.
                DialogResult = DialogResult.OK
            Case "Cancel"
                DialogResult = DialogResult.Cancel
            Case "Up", "Down"
                MoveSelected(Items, sender.Text = "Up")
            Case "Remove"
                If i >= 0 Then Items.Items.RemoveAt(i)
            Case "Delete"
                If i < 0 Then Exit Sub
                ' The file is deleted on disk at once, and no later dialog result undoes it.
                File.Delete(Path.Combine(Folder, Items.Items(i)))
                Items.Items.RemoveAt(i)
            Case "Rename"
                If i < 0 Then Exit Sub
                Dim NewName = InputBox("New name", "Rename", Items.Items(i))
                ' An empty name, which is also what InputBox returns on Cancel, or an unchanged
                ' name does nothing.
                If NewName = "" OrElse NewName = Items.Items(i) Then Exit Sub
                File.Move(Path.Combine(Folder, Items.Items(i)), Path.Combine(Folder, NewName))
                ' The shown name changes only after File.Move returns, so a move that throws
                ' leaves the old name in place.
                Items.Items(i) = NewName
        End Select
    End Sub
End Class
