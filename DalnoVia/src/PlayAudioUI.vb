' Edits a PlayAudio action in a form. On load it fills the name box, lists the opened project's
' AudioPlayer devices and shows the current media. After that, control events write each change
' back to EditedObject, which must be set before the form loads.
Imports DalnoVia.Engine.Actions
Imports DalnoVia.Setup.Audio
Imports DalnoVia.Editor

Public Class PlayAudioUI
    Public EditedObject As PlayAudio
    ''' <summary>
    ''' Stays True until loading finishes, so setting the media during load is not written back.
    ''' </summary>
    Dim bypass As Boolean = True

    Private Sub PlayAudioUI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Populates the form with its values
        TextBox1.Text = EditedObject.Name

        For Each dev As AudioSetup.DeviceConnections In OpenedProject.AudioSetup.Devices
            If TypeOf (dev.Device) IsNot AudioPlayer Then Continue For

            ComboBox1.Items.Add(dev.Device.Name)
        Next

        If EditedObject.Device IsNot Nothing Then ComboBox1.Text = EditedObject.Device.Name

        Mediaselector1.SelectedMedia = EditedObject.Media
        bypass = False
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Edits the name of the task
        Edit(EditedObject, "Name", TextBox1.Text)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        For Each dev As AudioSetup.DeviceConnections In OpenedProject.AudioSetup.Devices
            ' Devices are matched by name, and the first device with that name wins. If nothing
            ' matches, Device is left unchanged.
            If dev.Device.Name = ComboBox1.Text Then
                EditedObject.Device = dev.Device

                Exit For
            End If
        Next
    End Sub

    Private Sub Mediaselector1_MediaChanged(media As Media) Handles Mediaselector1.MediaChanged
        If bypass Then Return

        EditedObject.Media = media
    End Sub
End Class
