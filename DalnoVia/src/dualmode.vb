Imports DalnoVia.Engine

''' <summary>
''' A second event list beside the main one: pick one of the project's lists to follow and play it.
''' </summary>
Public Class dualmode
    Inherits Form
    Implements InterfaceSystem.IInterfaceSystemComponent

    ''' <summary>
    ''' With DisplayMember set to Name, each entry shows its list's name while the item itself stays
    ''' the project's list object.
    ''' </summary>
    Private WithEvents Lists As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "Name"}
    Private ReadOnly Viewer As New EventListViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Dual Mode"
        Size = New Size(900, 500)
        Controls.Add(Viewer)
        Controls.Add(Lists)
        ' The project's lists are read only once, here, so lists added to the project later do not
        ' appear in the box.
        Lists.Items.AddRange(MainProject.OpenedProject.EventLists.ToArray)
        ' Setting the index raises SelectedIndexChanged, so the viewer shows the first list from
        ' the start.
        If Lists.Items.Count > 0 Then Lists.SelectedIndex = 0
    End Sub

    Private Sub Lists_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lists.SelectedIndexChanged
        ' The selected item is the list object itself, so the viewer follows that list directly.
        Viewer.StartEventList = Lists.SelectedItem
    End Sub

    Public ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
    Public ReadOnly Property ReceiveModificationsUpdates As Boolean = True Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates

    ''' <summary>
    ''' Live updates and modification updates both go straight to the inner viewer, which does the
    ''' refreshing.
    ''' </summary>
    Public Sub RefreshLiveInterface(Status As EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        Viewer.RefreshLiveInterface(Status)
    End Sub

    Public Sub ModificationDone(Modification As Editor.Modifications.Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone
        Viewer.ModificationDone(Modification)
    End Sub
End Class
