' Shows the media of the opened project in a dropdown and raises MediaChanged with the chosen
' Media, or Nothing when none is chosen. RefreshMedia rebuilds the list from
' MainProject.OpenedProject.MediaList when the control is built and each time the dropdown opens,
' keeping the current choice where it is still present. Two optional buttons, one importing media
' and one opening the media manager, are shown or hidden through the widths of their
' TableLayoutPanel columns. RefreshMargins then sets the gaps to match.
Imports DalnoVia.InterfaceSystem

''' <summary>
''' Lets the user pick one media item of the open project by name. The dropdown holds the Media
''' themselves, shown by Name, so a change in MediaList cannot shift them.
''' </summary>
Public Class mediaselector
    Event MediaChanged(media As Media)
    Public Property SelectedMedia As Media
        Get
            ' Nothing is returned both for an empty list and for no selection.
            If (ComboBox1.Items.Count = 0 Or ComboBox1.SelectedIndex = -1) Or ComboBox1.SelectedItem Is Nothing Then
                Return Nothing
            Else
                Return ComboBox1.SelectedItem
            End If
           
        End Get
        Set(value As Media)
            ' On an empty list the setter does nothing, even when given Nothing.
            If ComboBox1.Items.Count = 0 Then
                Return
            Else
                If value Is Nothing Then
                    ComboBox1.SelectedItem = Nothing
                    Exit Property
                End If
            End If
            'get the index of the media object you want selected in the dropdown box...
            Dim Index As Integer = ComboBox1.Items.IndexOf(value)
            If Index <> -1 Then
                ComboBox1.SelectedIndex = Index
            Else
                ComboBox1.SelectedItem = Nothing
            End If
        End Set
    End Property
    Public Property HasImportMediaButton As Boolean
        Get
            ' Column 1 holds the import button, and any width above zero counts as shown.
            Return TableLayoutPanel1.ColumnStyles(1).Width > 0
        End Get
        Set(value As Boolean)
            ' Width 1 only marks the column as shown; RefreshMargins then gives it its real width.
            TableLayoutPanel1.ColumnStyles(1).Width = IIf(value = True, 1, 0)
            RefreshMargins()
        End Set
    End Property
    Public Property HasManageMediaButton As Boolean
        Get
            Return TableLayoutPanel1.ColumnStyles(2).Width > 0
        End Get
        Set(value As Boolean)
            TableLayoutPanel1.ColumnStyles(2).Width = IIf(value = True, 1, 0)
            RefreshMargins()
        End Set
    End Property
    ''' <summary>
    ''' Neighbouring controls each get 3 pixels on their facing sides, making a 6 pixel gap, and the
    ''' outer edges get none. With both buttons shown, the import column is 100 wide to hold margins
    ''' on both of its sides.
    ''' </summary>
    Private Sub RefreshMargins()
        If HasManageMediaButton = False And
            HasImportMediaButton = False Then
            ComboBox1.Margin = New System.Windows.Forms.Padding(0)
        ElseIf (HasImportMediaButton = True And HasManageMediaButton = False) Then
            ComboBox1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Importmedia1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            TableLayoutPanel1.ColumnStyles(1).Width = 97
        ElseIf (HasManageMediaButton = True And HasImportMediaButton = False) Then
            ComboBox1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Button1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            TableLayoutPanel1.ColumnStyles(2).Width = 97
        ElseIf (HasManageMediaButton = True And HasImportMediaButton = True) Then
            ComboBox1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
            Importmedia1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
            Button1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            TableLayoutPanel1.ColumnStyles(1).Width = 100
            TableLayoutPanel1.ColumnStyles(2).Width = 97
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
        ' The items are Media objects, and DisplayMember makes the list show their Name.
        ComboBox1.DisplayMember = "Name"
        ' Filling the list here reads MainProject.OpenedProject, so a project must be open when
        ' the control is created.
        RefreshMedia()
    End Sub

    Public Sub RefreshMedia(Optional SelectedMedia As Media = Nothing)
        ' With no choice to restore, the handler is detached while the list is rebuilt, so
        ' clearing and refilling raise no MediaChanged. Selecting the first item afterwards then
        ' raises it once.
        If SelectedMedia Is Nothing Then
            RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        End If
        ComboBox1.Items.Clear()
        For Each media In MainProject.OpenedProject.MediaList
            ComboBox1.Items.Add(media)
            ' Matching is by reference, so only the same Media object is selected again. While a
            ' choice is being restored the handler stays attached, so this selection raises
            ' MediaChanged.
            If SelectedMedia Is media Then
                ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
            End If
        Next
        If SelectedMedia Is Nothing Then
            AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        End If

        ' When a Media was passed but is no longer in the list, nothing ends up selected.
        If SelectedMedia Is Nothing And ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = -1 Then
            RaiseEvent MediaChanged(Nothing)
        Else
            RaiseEvent MediaChanged(ComboBox1.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' The list is read again each time it opens, so changes made in the media manager show.
    ''' </summary>
    Private Sub ComboBox1_DropDown(sender As Object, e As EventArgs) Handles ComboBox1.DropDown
        ' Passing the current choice keeps it selected after the rebuild.
        RefreshMedia(SelectedMedia)
    End Sub

    Private Sub importmedia1_NewMediaImported(media As Media) Handles Importmedia1.NewMediaImported
        ' The imported Media is appended directly instead of reading MediaList again.
        ComboBox1.Items.Add(media)
        ' Setting the index raises MediaChanged through ComboBox1_SelectedIndexChanged.
        ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Passes the type of the default mediamanager form to OpenTool.
        OpenTool(My.Forms.mediamanager.GetType())
    End Sub

End Class
