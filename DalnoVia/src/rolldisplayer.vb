' Shows a countdown bar laid over one subitem of a ListView. The filled part grows with the
' elapsed fraction of a duration, and the centred text shows the time remaining. The bar uses the
' same units as Position, starts startafter units in and lasts l units. Setting Position shows or
' hides the control, redraws it while it should be visible, and disposes it once the position
' passes the end. These steps go through Invoke so they run on the control's thread.
Imports DalnoVia.Utility.Utils

Public Class rolldisplayer
    ''' <summary>
    ''' Duration, current position and start offset, all in the units of Position; a pos below
    ''' startafter means the bar has not started yet.
    ''' </summary>
    Private l As ULong = 1000
    Private pos As ULong = 0
    Private startafter As ULong = 0

    Public Property ListViewSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem = Nothing
    Public Property ListView As System.Windows.Forms.ListView = Nothing

    'faut que se soit un control qui se recharge toute patate dans une forme.

    Public Property Length As ULong
        Set(ByVal value As ULong)
            l = value
            ' Before its start the bar is hidden, and CheckForVisibility draws it when it shows.
            If pos >= startafter Then buildimage()
        End Set
        Get
            Return l
        End Get
    End Property

    Public Property Position As ULong
        Set(ByVal value As ULong)
            pos = value
            CheckForVisibility(True)
            If ShouldBeDestroyed And IsHandleCreated Then Invoke(New DestroyIt(AddressOf DestroyControl))
        End Set
        Get
            Return pos
        End Get
    End Property

    ''' <summary>
    ''' True only strictly past the end; at exactly l + startafter the bar is just hidden, because
    ''' ShouldBeVisible needs pos &lt; l + startafter.
    ''' </summary>
    Public ReadOnly Property ShouldBeDestroyed As Boolean
        Get
            Return pos > l + startafter
        End Get
    End Property

    Public ReadOnly Property ShouldBeVisible As Boolean
        Get
            ' Besides the time window, the control's top must lie between 24 pixels below the list
            ' view's top and its bottom edge; a bar scrolled out of that band is hidden.
            Return pos >= startafter And pos < l + startafter _
                And Me.Location.Y > ListView.Location.Y + 24 And Me.Location.Y < ListView.Location.Y + ListView.Height
        End Get
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Sub New(ByVal duration As ULong, Optional ByVal startin As ULong = 0)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        l = duration
        startafter = startin
        ' A bar with a later start is hidden until Position reaches startin.
        If startin > 0 Then HideControl()
    End Sub

    Public Sub PositionYourself(parent As System.Windows.Forms.ListView, override As System.Windows.Forms.ListViewItem.ListViewSubItem)
        ListViewSubItem = override
        ListView = parent
        PositionYourself()
    End Sub

    Public Sub PositionYourself()
        ' Subitem bounds are relative to the list view, so its Location is added to place the
        ' control in the shared parent. The same 24-pixel downward offset is what ShouldBeVisible
        ' checks against.
        Me.Location = New Point(ListViewSubItem.Bounds.Location.X + ListView.Location.X, ListViewSubItem.Bounds.Location.Y + ListView.Location.Y + 24)
        Me.Size = ListViewSubItem.Bounds.Size
        CheckForVisibility()
        ' Brought to the front so it is drawn over the list view.
        Me.BringToFront()
    End Sub

    Private Sub CheckForVisibility(Optional ByVal ReBuildImage As Boolean = False)
        If ShouldBeVisible Then
            ' Show, hide and the drawing go through Invoke so Position can be set from another thread.
            If Me.Visible = False Then Invoke(New ShowIt(AddressOf ShowControl))
            Invoke(New MethodInvoker(AddressOf buildimage))
        Else
            If Me.Visible = True Then Invoke(New HideIt(AddressOf HideControl))
        End If
    End Sub

    Private Sub HideControl()
        Me.Hide()
    End Sub

    Private Sub ShowControl()
        Me.Show()
    End Sub

    Private Sub DestroyControl()
        Me.Dispose()
    End Sub

    Private Delegate Sub DestroyIt()
    Private Delegate Sub HideIt()
    Private Delegate Sub ShowIt()

    Public Sub buildimage()
        If pos - startafter >= l Then
            Invoke(New DestroyIt(AddressOf DestroyControl))
            Exit Sub
        End If
        Dim pic As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim gfx = Graphics.FromImage(pic)
        Dim bg As SolidBrush = New SolidBrush(Color.Green)
        Dim bg2 As SolidBrush = New SolidBrush(Color.FromArgb(255, 16, 16, 16))

        gfx.FillRectangle(bg2, 0, 0, pic.Width, pic.Height)
        ' The filled width is the elapsed fraction: with l = 1000, startafter = 0 and pos = 250 it
        ' covers a quarter of the width.
        gfx.FillRectangle(bg, 0, 0, CInt(pic.Width * ((pos - startafter) / l)), pic.Height)


        Dim txtbrush = New SolidBrush(Color.White)
        ' The remaining time is l - (pos - startafter), 750 in the case above. GetTimeAsString
        ' formats it, CropEnd cuts its last character and an s is appended.
        Dim text As String = CropEnd(GetTimeAsString(l - (pos - startafter), False), 1) + "s"
        Dim f As Font = New Font("Segoe UI", 11.25)
        Dim sizef As SizeF = gfx.MeasureString(text, f)
        gfx.DrawString(text, f, txtbrush, New Point(pic.Width / 2 - sizef.Width / 2, pic.Height / 2 - sizef.Height / 2))


        ' The previous bitmap is disposed before it is replaced, since every redraw builds a new
        ' one.
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
        End If
        PictureBox1.Image = pic
        gfx.Dispose()

    End Sub

End Class
