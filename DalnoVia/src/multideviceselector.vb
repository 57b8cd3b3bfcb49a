''' <summary>
''' Shows devices as checkable list items and reports the checked set through DeviceChanged whenever
''' a check changes. The current filter goes to the embedded Newdevice1 control and to the manage
''' dialog. A device that Newdevice1 creates is appended to the list and checked. The two optional
''' buttons share one layout column, and RefreshMargins sizes that column and its rows from the two
''' Has… flags.
''' </summary>
Public Class multideviceselector
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private devfilt As String = "all"
    Public Property DeviceFilter As String
        Get
            Return devfilt
        End Get
        Set(value As String)
            ' Setting the filter also retargets Newdevice1 and clears the list through
            ' RefreshDevices.
            devfilt = value
            Me.Newdevice1.DeviceType = value
            Me.RefreshDevices()
        End Set
    End Property
    Public Event DeviceChanged(ByVal devices As List(Of Device))

    Public Sub RefreshDevices(Optional ByVal SelectedDevice As List(Of Device) = Nothing)
        ' Only clears ListView1; the SelectedDevice argument is not read here.
        Me.ListView1.Items.Clear()
    End Sub

    Public Property SelectedDevice As List(Of Device)
        Get
            ' Builds a fresh list on each read from the Tag of every checked item, in list order,
            ' so editing the returned list does not change the checks.
            Dim l As New List(Of Device)
            For Each i As ListViewItem In Me.ListView1.Items
                If i.Checked Then l.Add(i.Tag)
            Next
            Return l
        End Get
        Set(value As List(Of Device))
            For Each i As ListViewItem In Me.ListView1.Items
                ' Each programmatic Checked change raises ItemChecked, so DeviceChanged fires once
                ' per item whose state flips; a Nothing value throws on the Contains call.
                i.Checked = value.Contains(i.Tag)
            Next
        End Set
    End Property
    ' Both buttons sit in column 1, whose width RefreshMargins sets, so the new-device flag is kept
    ' here; ColumnStyles(2) only serves as the on/off flag for the manage button.
    Private newdevicebutton As Boolean = True
    Public Property HasNewDeviceButton As Boolean
        Get
            Return newdevicebutton
        End Get
        Set(value As Boolean)
            newdevicebutton = value
            Me.RefreshMargins()
        End Set
    End Property
    Public Property HasManageDevicesButton As Boolean
        Get
            Return Me.TableLayoutPanel1.ColumnStyles(2).Width > 0
        End Get
        Set(value As Boolean)
            Me.TableLayoutPanel1.ColumnStyles(2).Width = IIf(value, 1, 0)
            Me.RefreshMargins()
        End Set
    End Property
    ''' <summary>
    ''' Example: with both buttons shown, column 1 is 97 wide and rows 0 and 1 get heights 50 and
    ''' 50, one button each; with neither, column 1 collapses to 0 and the list drops its 3-pixel
    ''' right gap.
    ''' </summary>
    Private Sub RefreshMargins()
        If Not HasManageDevicesButton And Not HasNewDeviceButton Then
            Me.TableLayoutPanel1.ColumnStyles(1).Width = 0
            Me.ListView1.Margin = New Padding(0)
        ElseIf HasNewDeviceButton And Not HasManageDevicesButton Then
            Me.TableLayoutPanel1.ColumnStyles(1).Width = 97
            Me.TableLayoutPanel1.RowStyles(0).Height = 100
            Me.TableLayoutPanel1.RowStyles(1).Height = 0
            Me.ListView1.Margin = New Padding(0, 0, 3, 0)
        ElseIf HasManageDevicesButton And Not HasNewDeviceButton Then
            Me.TableLayoutPanel1.ColumnStyles(1).Width = 97
            Me.TableLayoutPanel1.RowStyles(0).Height = 0
            Me.TableLayoutPanel1.RowStyles(1).Height = 100
            Me.ListView1.Margin = New Padding(0, 0, 3, 0)
        ElseIf HasManageDevicesButton And HasNewDeviceButton Then
            Me.TableLayoutPanel1.ColumnStyles(1).Width = 97
            Me.TableLayoutPanel1.RowStyles(0).Height = 50
            Me.TableLayoutPanel1.RowStyles(1).Height = 50
            Me.ListView1.Margin = New Padding(0, 0, 3, 0)
        End If
    End Sub
    Private Sub ListView1_ItemChecked(sender As Object, e As EventArgs) Handles ListView1.ItemChecked
        ' Reports the whole checked set, not just the item that changed.
        RaiseEvent DeviceChanged(Me.SelectedDevice)
    End Sub
    Private Sub Newdevice1_NewDeviceCreated(ByVal device As Device) Handles Newdevice1.NewDeviceCreated
        ' The new device's item goes last in ListView1.
        Me.ListView1.Items.Add(New ListViewItem(device.Name) With {.Tag = device})
        ' Selecting the last item lets SelectedItems(0) reach it on the next line.
        Me.ListView1.Items(Me.ListView1.Items.Count - 1).Selected = True
        Me.ListView1.SelectedItems(0).Checked = True
        RaiseEvent DeviceChanged(Me.SelectedDevice)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New devices()
        f.devicefilter = devfilt
        f.Text = Utility.Utils.DeviceFilterToRealName(devfilt, False)
        f.ShowDialog()
        ' ShowDialog blocks, so the list is rebuilt only after the dialog closes.
        RefreshDevices(Me.SelectedDevice)
    End Sub

End Class
