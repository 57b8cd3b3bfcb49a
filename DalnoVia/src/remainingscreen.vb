''' <summary>
''' Shows a single label with the global status text for each live engine report, and resizes that
''' label's font whenever the form is resized so a sample string fills about 90% of the form width.
''' </summary>
Public Class remainingscreen
    Implements InterfaceSystem.IInterfaceSystemComponent


    Private Sub remainingscreen_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The bitmap is only a surface for measuring text; nothing is drawn on it.
        Dim g As Graphics = Graphics.FromImage(New Bitmap(Me.Width, Me.Height))
        Dim size As Single = 12
        Dim font As Font = New Font("Segoe UI", size)
        ' Grow, then shrink, in steps of 1 point until the sample text fits within 90% of the form
        ' width.
        While g.MeasureString("A very long text", font).Width < Me.Width * 0.9
            size += 1
            ' Each step builds a new font, so the previous one is disposed first.
            font.Dispose()
            font = New Font("Segoe UI", size)
        End While
        ' The first loop stops at the first size at or past 90%, which may overshoot; this loop
        ' then steps back until the text fits.
        While g.MeasureString("A very long text", font).Width > Me.Width * 0.9
            size -= 1
            font.Dispose()
            font = New Font("Segoe UI", size)
        End While
        Label1.Font = font
    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        ' Repaint at once so each new value shows without waiting.
        Me.Refresh()
    End Sub
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        ' The status text is built from the report's TimeOfReport alone.
        Label1.Text = InterfaceSystem.InterfaceSystem.GenerateGlobalStatus(Status.TimeOfReport)
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
