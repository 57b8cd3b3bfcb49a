Imports System.IO

''' <summary>
''' Gathers all the files needed to run the opened project in one folder: each media file is
''' copied there, the media point at the copies, and the project file is saved there.
''' </summary>
Public Class exportproject
    Inherits Form

    Private ReadOnly Target As New TextBox With {.Width = 360}
    Private ReadOnly Folders As New FolderBrowserDialog

    Public Sub New()
        Text = "Export project"
        Size = New Size(520, 150)
        Dim layout As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        Dim browse As New Button With {.Text = "Browse...", .AutoSize = True}
        Dim exportButton As New Button With {.Text = "Export", .AutoSize = True}
        AddHandler browse.Click, Sub()
                                     If Folders.ShowDialog() = DialogResult.OK Then Target.Text = Folders.SelectedPath
                                 End Sub
        AddHandler exportButton.Click, Sub() Export(Target.Text)
        layout.Controls.AddRange({New Label With {.Text = "Folder", .AutoSize = True}, Target, browse, exportButton})
        Controls.Add(layout)
    End Sub

    Public Sub Export(folder As String)
        If folder = "" Then Exit Sub
        Directory.CreateDirectory(folder)
        For Each med In MainProject.OpenedProject.MediaList
            Dim copy = Path.Combine(folder, med.Filename)
            If Path.GetFullPath(copy) <> Path.GetFullPath(med.FilePath) Then File.Copy(med.FilePath, copy, True)
            med.Relocate(copy)
        Next
        ProjectManagement.SaveProjectToFile(Path.Combine(folder, If(MainProject.OpenedProject.Name = "", "Project", MainProject.OpenedProject.Name) & ".alb"))
        DialogResult = DialogResult.OK
    End Sub
End Class
