' Lays out channel strips side by side in a horizontal row, giving each a slot of its minimum
' width plus a 10 pixel gap, and adds a horizontal scroll bar once the row is wider than the desk.
' ChannelList keeps the strips in slot order, and Add, Remove and the resize handler place each
' strip by its index in it. lastoffsetpos holds how far the row is scrolled, so new strips and
' scroll steps are placed relative to it, and it returns to zero when the scroll bar goes.
Partial Public Class MixingDesk

    Const SpaceBetweenEachChannelStrip = 10

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ChannelList = New List(Of ChannelStrip)
    End Sub
    Public Sub New(ListFaders As List(Of ChannelStrip))
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        For Each Fader In ListFaders
            ' Going through Add gives each strip its slot and size, so list order is left-to-right
            ' order.
            Add(Fader)
        Next
    End Sub

    Public ChannelList As New List(Of ChannelStrip)
    Public Sub Add(ChannelStrip As ChannelStrip)
        ' Layout is held until the strip is anchored, placed and sized, then done once.
        Me.SuspendLayout()
        If ChannelList Is Nothing Then
            ChannelList = New List(Of ChannelStrip)
        End If
        ' Anchoring to top and bottom lets the strip's height follow the desk when it resizes.
        ChannelStrip.anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom
        Me.Controls.Add(ChannelStrip)
        ' Strips sit in slots of width plus gap, less the scroll offset. For example, with a 50
        ' pixel minimum width and no scroll, the third strip goes at 2 * 60 = 120.
        ChannelStrip.Location = New Point(ChannelList.Count * (ChannelStrip.MinimumSize.Width + SpaceBetweenEachChannelStrip) - lastoffsetpos, 0)
        ' The slot index comes from Count before this strip is added, so the list must grow only
        ' after the position is set.
        ChannelList.Add(ChannelStrip)
        ' While the scroll bar shows, the strip is shortened by its height so it does not cover
        ' the bar.
        ChannelStrip.Size = New Size(ChannelStrip.MinimumSize.Width, Me.Height - If(ScrollBar Is Nothing, 0, ScrollBar.Height))
        Me.ResumeLayout(True)
    End Sub
    Public Sub Remove(ChannelStrip As ChannelStrip)
        For Each strip In ChannelList
            ' Strips to the right of the removed one each move one slot left, closing the gap, and
            ' strips to its left stay put.
            If ChannelList.IndexOf(strip) > ChannelList.IndexOf(ChannelStrip) Then
                strip.Location = New Point(strip.Location.X - strip.MinimumSize.Width - SpaceBetweenEachChannelStrip, 0)
            End If
        Next
        Me.Controls.Remove(ChannelStrip)
        ChannelList.Remove(ChannelStrip)
    End Sub
    Public Sub ClearAllInputs()
        Do Until ChannelList.Count <= 0
            ' Taking the last strip each time leaves no strip after it, so Remove moves nothing.
            Remove(ChannelList.Last)
        Loop
    End Sub

    Dim ScrollBar As HScrollBar = Nothing
    Dim lastoffsetpos As Integer = 0
    Public Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If ChannelList Is Nothing Then Exit Sub
        If Not ChannelList Is Nothing Then
            If ChannelList.Count = 0 Then Exit Sub
        End If
        ' Scrolling starts when the strip slots, gaps included, exceed the desk width. For
        ' example, 4 strips of 50 need 240 pixels.
        If Me.Width < ChannelList.Count * (ChannelList(0).MinimumSize.Width + SpaceBetweenEachChannelStrip) Then
            ' The bar is built once and kept while the row stays too wide.
            If ScrollBar Is Nothing Then
                ScrollBar = New HScrollBar With {
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
                }
                ScrollBar.Size = New Size(Me.Width, 17)
                ScrollBar.Location = New Point(0, Me.Height - ScrollBar.Height)
                For Each Ctr As Control In Me.Controls
                    ' The bar is not yet in Controls, so only the strips are set to 50 wide and
                    ' shortened to leave room for it.
                    Ctr.Size = New Size(50, Me.Height - ScrollBar.Height)
                Next
                Me.Controls.Add(ScrollBar)
                AddHandler ScrollBar.Scroll, AddressOf ScrollBar_Scroll
            End If
            ' Maximum is the full row width and LargeChange the visible width, so the thumb shows
            ' the visible share; 4 strips of 50 in a 200 wide desk give 240 and 200.
            ScrollBar.Maximum = ChannelList.Count * (ChannelList(0).MinimumSize.Width + SpaceBetweenEachChannelStrip)
            ScrollBar.LargeChange = Me.Width
            ' If the row shrank below the current offset, the bar is moved to its end and the
            ' Scroll handler is called directly to shift the strips back.
            If lastoffsetpos > ScrollBar.Maximum Then
                ScrollBar.Value = ScrollBar.Maximum
                ScrollBar_Scroll(ScrollBar, Nothing)
            End If
        Else
            If Not ScrollBar Is Nothing Then
                Me.Controls.Remove(ScrollBar)
                ScrollBar.Dispose()
                ScrollBar = Nothing
                ' With the bar gone, every strip returns to its unscrolled slot at full height,
                ' and the offset is cleared so later Adds are not shifted.
                For A = 0 To ChannelList.Count - 1
                    ChannelList(A).Location = New Point(A * (ChannelList(0).MinimumSize.Width + SpaceBetweenEachChannelStrip), 0)
                    ChannelList(A).Size = New Size(50, Me.Height)
                Next
                lastoffsetpos = 0
            End If
        End If

    End Sub
    Private Sub ScrollBar_Scroll(sender As Object, e As ScrollEventArgs)
        For Each Ctr As Control In Me.Controls
            If Ctr Is ScrollBar Then Continue For
            ' Each control moves by the change in offset: going from 0 to 30 shifts every strip 30
            ' pixels left, and going back shifts it right again.
            Ctr.Location = New Point(Ctr.Location.X + lastoffsetpos - ScrollBar.Value, Ctr.Location.Y)
        Next
        lastoffsetpos = ScrollBar.Value
    End Sub

End Class
