' Lets the user pick one or more files, wraps each one in a Media, and appends it to the open
' project's MediaList. It raises NewMediaImported once per file so the host can show it.
Imports System.ComponentModel

<DefaultEvent("NewMediaImported")>
Public Class importmedia
    Public Delegate Sub NewMediaImportedEventHandler(media As Media)
    Public Event NewMediaImported As NewMediaImportedEventHandler

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            For Each file In OpenFileDialog1.FileNames
                Dim media As Media = New Media(file)
                MainProject.OpenedProject.MediaList.Add(media)
                RaiseEvent NewMediaImported(media)
            Next
        End If
    End Sub

End Class
