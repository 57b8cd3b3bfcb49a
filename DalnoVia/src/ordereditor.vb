Imports DalnoVia.Engine

''' <summary>
''' Reorders event lists or events, shown by name. OK puts the new order into the given list
''' itself, which InitialList gives back.
''' </summary>
Public Class ordereditor
    Inherits Form

    Private ReadOnly Original As IList
    Private ReadOnly Items As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "Name"}
    Private ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Right, .FlowDirection = FlowDirection.TopDown, .Width = 110}

    Public Sub New(list As List(Of EvtList))
        Me.New(CType(list, IList))
    End Sub

    Public Sub New(list As List(Of Evt))
        Me.New(CType(list, IList))
    End Sub

    ''' <summary>
    ''' Both public constructors end here with the caller's list. The ListBox holds the same element
    ''' objects, so the list itself is left untouched until OK.
    ''' </summary>
    Private Sub New(list As IList)
        Original = list
        Text = "Order editor"
        Size = New Size(450, 400)
        Controls.Add(Items)
        Controls.Add(Buttons)
        For Each o In list
            Items.Items.Add(o)
        Next
        ' The captions are also the commands: Command switches on sender.Text, so renaming a
        ' button means changing its Case as well.
        For Each c In {"Up", "Down", "OK", "Cancel"}
            Dim b As New Button With {.Text = c, .Width = 100}
            AddHandler b.Click, AddressOf Command
            Buttons.Controls.Add(b)
        Next
    End Sub

    ''' <summary>
    ''' Gives back the list passed to the constructor, which holds the new order after OK.
    ''' </summary>
    Public ReadOnly Property InitialList As Object
        Get
            Return Original
        End Get
    End Property

    Private Sub Command(sender As Object, e As EventArgs)
        Select Case sender.Text
            Case "OK"
                ' OK clears the given list and re-adds the items in ListBox order, so every holder
                ' of that list sees the new order. Cancel leaves the list as it was.
                Original.Clear()
                For Each o In Items.Items
                    Original.Add(o)
                Next
                DialogResult = DialogResult.OK
            Case "Cancel"
                DialogResult = DialogResult.Cancel
            Case Else
                ' Up and Down both land here, and MoveSelected gets True only for Up.
                listeditor.MoveSelected(Items, sender.Text = "Up")
        End Select
    End Sub
End Class
