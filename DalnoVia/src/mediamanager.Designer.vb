<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mediamanager
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mediamanager))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MediasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GatherAllMediaToOneFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAllMediaToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportMediaListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMediaListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenWithToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevealOnExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelocateMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMediaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CleanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllUnusedMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediaOnlineStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnusedMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnknownMediaStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ListView1.ForeColor = System.Drawing.Color.White
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 3)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(850, 648)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "#"
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "File Path"
        Me.ColumnHeader4.Width = 300
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Status"
        Me.ColumnHeader5.Width = 50
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Usage"
        Me.ColumnHeader6.Width = 150
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MediasToolStripMenuItem, Me.MediaToolStripMenuItem, Me.CleanToolStripMenuItem, Me.MediaOnlineStatusToolStripMenuItem, Me.UnusedMediaToolStripMenuItem, Me.UnknownMediaStatusToolStripMenuItem, Me.ToolStripTextBox2, Me.FilterToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1284, 27)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MediasToolStripMenuItem
        '
        Me.MediasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportMediaToolStripMenuItem, Me.GatherAllMediaToOneFolderToolStripMenuItem, Me.ExportAllMediaToToolStripMenuItem, Me.ToolStripSeparator1, Me.ImportMediaListToolStripMenuItem, Me.ExportMediaListToolStripMenuItem})
        Me.MediasToolStripMenuItem.Name = "MediasToolStripMenuItem"
        Me.MediasToolStripMenuItem.Size = New System.Drawing.Size(57, 23)
        Me.MediasToolStripMenuItem.Text = "Medias"
        '
        'ImportMediaToolStripMenuItem
        '
        Me.ImportMediaToolStripMenuItem.Name = "ImportMediaToolStripMenuItem"
        Me.ImportMediaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ImportMediaToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ImportMediaToolStripMenuItem.Text = "Import Media"
        Me.ImportMediaToolStripMenuItem.ToolTipText = "Import new Medias into project, to use it in Devices"
        '
        'GatherAllMediaToOneFolderToolStripMenuItem
        '
        Me.GatherAllMediaToOneFolderToolStripMenuItem.Name = "GatherAllMediaToOneFolderToolStripMenuItem"
        Me.GatherAllMediaToOneFolderToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.GatherAllMediaToOneFolderToolStripMenuItem.Text = "Gather all Media to one Folder"
        Me.GatherAllMediaToOneFolderToolStripMenuItem.ToolTipText = "Gather (move, not copy) all Media to the selected folder"
        '
        'ExportAllMediaToToolStripMenuItem
        '
        Me.ExportAllMediaToToolStripMenuItem.Name = "ExportAllMediaToToolStripMenuItem"
        Me.ExportAllMediaToToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ExportAllMediaToToolStripMenuItem.Text = "Export All Media To"
        Me.ExportAllMediaToToolStripMenuItem.ToolTipText = "Copy All Media Files into a directory"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(230, 6)
        '
        'ImportMediaListToolStripMenuItem
        '
        Me.ImportMediaListToolStripMenuItem.Name = "ImportMediaListToolStripMenuItem"
        Me.ImportMediaListToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ImportMediaListToolStripMenuItem.Text = "Import Media List"
        '
        'ExportMediaListToolStripMenuItem
        '
        Me.ExportMediaListToolStripMenuItem.Name = "ExportMediaListToolStripMenuItem"
        Me.ExportMediaListToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ExportMediaListToolStripMenuItem.Text = "Export Media List"
        Me.ExportMediaListToolStripMenuItem.ToolTipText = "Export the Media List to import it in another Project"
        '
        'MediaToolStripMenuItem
        '
        Me.MediaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnlineToolStripMenuItem, Me.ToolStripSeparator3, Me.OpenToolStripMenuItem, Me.OpenWithToolStripMenuItem, Me.RevealOnExplorerToolStripMenuItem, Me.ToolStripSeparator4, Me.MoveToToolStripMenuItem, Me.CopyToToolStripMenuItem, Me.RelocateMediaToolStripMenuItem, Me.RenameMediaToolStripMenuItem, Me.RenameFileToolStripMenuItem, Me.DeleteMediaToolStripMenuItem1, Me.DeleteFileToolStripMenuItem})
        Me.MediaToolStripMenuItem.Name = "MediaToolStripMenuItem"
        Me.MediaToolStripMenuItem.Size = New System.Drawing.Size(52, 23)
        Me.MediaToolStripMenuItem.Text = "Media"
        '
        'OnlineToolStripMenuItem
        '
        Me.OnlineToolStripMenuItem.Checked = True
        Me.OnlineToolStripMenuItem.CheckOnClick = True
        Me.OnlineToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OnlineToolStripMenuItem.Enabled = False
        Me.OnlineToolStripMenuItem.Name = "OnlineToolStripMenuItem"
        Me.OnlineToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OnlineToolStripMenuItem.Text = "Online"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(168, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Enabled = False
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'OpenWithToolStripMenuItem
        '
        Me.OpenWithToolStripMenuItem.Enabled = False
        Me.OpenWithToolStripMenuItem.Name = "OpenWithToolStripMenuItem"
        Me.OpenWithToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OpenWithToolStripMenuItem.Text = "Open With"
        '
        'RevealOnExplorerToolStripMenuItem
        '
        Me.RevealOnExplorerToolStripMenuItem.Enabled = False
        Me.RevealOnExplorerToolStripMenuItem.Name = "RevealOnExplorerToolStripMenuItem"
        Me.RevealOnExplorerToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RevealOnExplorerToolStripMenuItem.Text = "Reveal on Explorer"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(168, 6)
        '
        'MoveToToolStripMenuItem
        '
        Me.MoveToToolStripMenuItem.Enabled = False
        Me.MoveToToolStripMenuItem.Name = "MoveToToolStripMenuItem"
        Me.MoveToToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MoveToToolStripMenuItem.Text = "Move To"
        '
        'CopyToToolStripMenuItem
        '
        Me.CopyToToolStripMenuItem.Enabled = False
        Me.CopyToToolStripMenuItem.Name = "CopyToToolStripMenuItem"
        Me.CopyToToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CopyToToolStripMenuItem.Text = "Copy To"
        '
        'RelocateMediaToolStripMenuItem
        '
        Me.RelocateMediaToolStripMenuItem.Enabled = False
        Me.RelocateMediaToolStripMenuItem.Name = "RelocateMediaToolStripMenuItem"
        Me.RelocateMediaToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RelocateMediaToolStripMenuItem.Text = "Relocate Media"
        '
        'RenameMediaToolStripMenuItem
        '
        Me.RenameMediaToolStripMenuItem.Enabled = False
        Me.RenameMediaToolStripMenuItem.Name = "RenameMediaToolStripMenuItem"
        Me.RenameMediaToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RenameMediaToolStripMenuItem.Text = "Rename Media"
        '
        'RenameFileToolStripMenuItem
        '
        Me.RenameFileToolStripMenuItem.Enabled = False
        Me.RenameFileToolStripMenuItem.Name = "RenameFileToolStripMenuItem"
        Me.RenameFileToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RenameFileToolStripMenuItem.Text = "Rename File"
        '
        'DeleteMediaToolStripMenuItem1
        '
        Me.DeleteMediaToolStripMenuItem1.Enabled = False
        Me.DeleteMediaToolStripMenuItem1.Name = "DeleteMediaToolStripMenuItem1"
        Me.DeleteMediaToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.DeleteMediaToolStripMenuItem1.Text = "Delete Media"
        '
        'DeleteFileToolStripMenuItem
        '
        Me.DeleteFileToolStripMenuItem.Enabled = False
        Me.DeleteFileToolStripMenuItem.Name = "DeleteFileToolStripMenuItem"
        Me.DeleteFileToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DeleteFileToolStripMenuItem.Text = "Delete File"
        '
        'CleanToolStripMenuItem
        '
        Me.CleanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllUnusedMediaToolStripMenuItem})
        Me.CleanToolStripMenuItem.Name = "CleanToolStripMenuItem"
        Me.CleanToolStripMenuItem.Size = New System.Drawing.Size(49, 23)
        Me.CleanToolStripMenuItem.Text = "Clean"
        '
        'ClearAllUnusedMediaToolStripMenuItem
        '
        Me.ClearAllUnusedMediaToolStripMenuItem.Name = "ClearAllUnusedMediaToolStripMenuItem"
        Me.ClearAllUnusedMediaToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ClearAllUnusedMediaToolStripMenuItem.Text = "Clear all unused Media"
        '
        'MediaOnlineStatusToolStripMenuItem
        '
        Me.MediaOnlineStatusToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MediaOnlineStatusToolStripMenuItem.ForeColor = System.Drawing.Color.Green
        Me.MediaOnlineStatusToolStripMenuItem.Image = CType(resources.GetObject("MediaOnlineStatusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MediaOnlineStatusToolStripMenuItem.Name = "MediaOnlineStatusToolStripMenuItem"
        Me.MediaOnlineStatusToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.MediaOnlineStatusToolStripMenuItem.Text = "All Media Online"
        '
        'UnusedMediaToolStripMenuItem
        '
        Me.UnusedMediaToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnusedMediaToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UnusedMediaToolStripMenuItem.Image = CType(resources.GetObject("UnusedMediaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnusedMediaToolStripMenuItem.Name = "UnusedMediaToolStripMenuItem"
        Me.UnusedMediaToolStripMenuItem.Size = New System.Drawing.Size(124, 23)
        Me.UnusedMediaToolStripMenuItem.Text = "2 Unused Media"
        '
        'UnknownMediaStatusToolStripMenuItem
        '
        Me.UnknownMediaStatusToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnknownMediaStatusToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UnknownMediaStatusToolStripMenuItem.Image = CType(resources.GetObject("UnknownMediaStatusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnknownMediaStatusToolStripMenuItem.Name = "UnknownMediaStatusToolStripMenuItem"
        Me.UnknownMediaStatusToolStripMenuItem.Size = New System.Drawing.Size(136, 23)
        Me.UnknownMediaStatusToolStripMenuItem.Text = "2 Unknown Media"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(300, 23)
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(51, 23)
        Me.FilterToolStripMenuItem.Text = "Filter :"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Import Media"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Please select a folder to confirm operation"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ball8.png")
        Me.ImageList1.Images.SetKeyName(1, "ball10.png")
        Me.ImageList1.Images.SetKeyName(2, "ball14.png")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.ListView1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 27)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1284, 654)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(859, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(422, 648)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Media"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ListView2, 0, 9)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(416, 627)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(410, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(410, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description, Comments, Notes"
        '
        'TextBox1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox1, 2)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(410, 22)
        Me.TextBox1.TabIndex = 3
        '
        'TextBox2
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox2, 2)
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(3, 119)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(410, 220)
        Me.TextBox2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(410, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "File Path"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 362)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(410, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Actions where this Media is used"
        '
        'TextBox3
        '
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(3, 57)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(310, 22)
        Me.TextBox3.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 601)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(410, 26)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "The Media Menu allows you to set more parameters and apply them to multiple files" &
    " at once."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(319, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.TableLayoutPanel2.SetColumnSpan(Me.ListView2, 2)
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.ForeColor = System.Drawing.Color.White
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HideSelection = False
        Me.ListView2.Location = New System.Drawing.Point(3, 378)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(410, 220)
        Me.ListView2.TabIndex = 6
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Event List"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Event"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Action"
        Me.ColumnHeader9.Width = 100
        '
        'mediamanager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1284, 681)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "mediamanager"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Media Manager"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MediasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportMediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GatherAllMediaToOneFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnlineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenWithToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RevealOnExplorerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents MoveToToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyToToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameMediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RenameFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteMediaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DeleteFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CleanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearAllUnusedMediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MediaOnlineStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UnknownMediaStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FilterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ExportMediaListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportAllMediaToToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ImportMediaListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents UnusedMediaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ListView2 As ListView
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents RelocateMediaToolStripMenuItem As ToolStripMenuItem
End Class
