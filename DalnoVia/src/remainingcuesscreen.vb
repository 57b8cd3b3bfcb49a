''' <summary>
''' Shows the cues of the first playing event as countdowns, refreshed from live engine status
''' reports. The Evt setter fills the list with one row per cue, and the RightNow setter recomputes
''' each row's remaining time from the report time. The label mirrors the first remaining row, or
''' counts down to the event's end once no rows remain. RefreshLiveInterface assigns Evt before
''' RightNow, so countdowns are computed against the current event.
''' </summary>
Public Class remainingcuesscreen
    Implements InterfaceSystem.IInterfaceSystemComponent
    Dim currentevent As Engine.Evt = Nothing
    Public WriteOnly Property Evt As Engine.Evt
        Set(value As Engine.Evt)
            ' Reference comparison, so repeated reports for the same event keep the existing rows
            ' instead of rebuilding them every tick.
            If currentevent IsNot value Then
                currentevent = value
                ListView1.Items.Clear()
                For Each cueitem As Cue In value.AllCues
                    Dim lvi As ListViewItem = ListView1.Items.Add(cueitem.Name)
                    lvi.ForeColor = cueitem.Color
                    lvi.SubItems.Add(Utility.Utils.GetTimeAsString(cueitem.Position, False))
                    ' The Cue is kept in Tag so RightNow can read its Position later through late
                    ' binding.
                    lvi.Tag = cueitem
                Next
            End If
        End Set
    End Property
    Public WriteOnly Property RightNow As ULong
        Set(value As ULong)
            If currentevent Is Nothing Then Exit Property
            Dim lviremove As ListViewItem = Nothing
            For Each lvi As ListViewItem In ListView1.Items
                ' Remaining time is cue Position plus the event's PlayAt minus the report time;
                ' e.g. 5000 + 10000 - 12000 = 3000 is shown, while a result of zero marks the row
                ' for removal.
                If lvi.Tag.Position + currentevent.PlaybackInfo.PlayAt - value > 0 Then
                    lvi.SubItems(1).Text = Utility.Utils.GetTimeAsString(Math.Abs(lvi.Tag.Position + currentevent.PlaybackInfo.PlayAt - value), False)
                Else
                    lviremove = lvi
                End If
            Next
            If lviremove IsNot Nothing Then
                ListView1.Items.Remove(lviremove)
            End If
            ' Rows stay in AllCues order, so the label shows whichever cue row is first.
            If ListView1.Items.Count > 0 Then
                Label1.Text = ListView1.Items(0).Text & " : " & ListView1.Items(0).SubItems(1).Text
                Label1.ForeColor = ListView1.Items(0).ForeColor
            Else
                ' CDec turns the difference into a Decimal, which allows a negative result once
                ' the end is passed.
                If CDec(currentevent.PlaybackInfo.PlayEndAt) - value > 0 Then
                    Label1.Text = "End of Event : " & Utility.Utils.GetTimeAsString(Math.Abs(CDec(currentevent.PlaybackInfo.PlayEndAt) - value), False) & "s"
                    Label1.ForeColor = Color.White
                Else
                    Label1.Text = "End of Event : " & Utility.Utils.GetTimeAsString(Math.Abs(CDec(currentevent.PlaybackInfo.PlayEndAt) - value), False) & "s"
                End If

            End If
        End Set
    End Property

    Private Sub remainingcuescreen_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The first column takes the form width minus a fixed 370 pixels.
        ListView1.Columns(0).Width = Me.Width - 340 - 30
    End Sub
    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = False Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    Public Sub RefreshLiveInterface(Status As Engine.EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        ' With no event playing, the previous event is kept and its countdowns continue against
        ' the new report time.
        If Status.EventsPlaying.Count > 0 Then Evt = Status.EventsPlaying(0).Evt
        RightNow = Status.TimeOfReport
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
    End Sub
End Class
