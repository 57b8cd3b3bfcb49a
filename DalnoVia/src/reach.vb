''' <summary>
''' Goes to an event of the viewed list by its number or its name: selects it and scrolls to it.
''' </summary>
Public Class reach
    Inherits Form

    Private ReadOnly Query As New TextBox With {.Width = 220}

    Public Sub New()
        Text = "Reach"
        Size = New Size(380, 100)
        Dim layout As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        Dim go As New Button With {.Text = "Go", .AutoSize = True}
        AddHandler go.Click, Sub() Find(Query.Text)
        AcceptButton = go
        layout.Controls.AddRange({New Label With {.Text = "Number or name", .AutoSize = True}, Query, go})
        Controls.Add(layout)
    End Sub

    Public Sub Find(text As String)
        Dim viewer As EventListViewer = CType(InterfaceSystem.InterfaceSystem.MainForm, Main).EventListViewer1
        Dim events = viewer.StartEventList.Events
        ' A number from 1 to Count picks by position, so "3" gives events(2). Any other text,
        ' including numbers outside that range, gives the first event whose name contains it,
        ' ignoring case. For example, "12" with five events searches the names for "12".
        Dim found = If(IsNumeric(text) AndAlso CInt(text) >= 1 AndAlso CInt(text) <= events.Count, events(CInt(text) - 1),
                       events.FirstOrDefault(Function(ev) ev.Name.ToLower.Contains(text.ToLower)))
        ' With no match the window stays open for another try, because DialogResult is only set on
        ' success.
        If found Is Nothing Then
            MsgBox("No event found for """ & text & """")
            Exit Sub
        End If
        viewer.SelectObj(found)
        viewer.ScrollTo(found)
        DialogResult = DialogResult.OK
    End Sub
End Class
