<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class computermonitor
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Graph1 = New DalnoVia.graph()
        Me.Graph2 = New DalnoVia.graph()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(768, 538)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Graph1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(762, 263)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CPU Usage"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Graph2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 272)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(762, 263)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "RAM Usage"
        '
        'Graph1
        '
        Me.Graph1.AutoScale = False
        Me.Graph1.ColorOfGradiations = System.Drawing.Color.DarkGray
        Me.Graph1.DefaultScaleEnd = 100
        Me.Graph1.DefaultScaleStart = 0
        Me.Graph1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graph1.GraphColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(44, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.Graph1.GraphName = "Total CPU Usage"
        Me.Graph1.HasContextMenu = False
        Me.Graph1.KeepCenter = False
        Me.Graph1.KeepCenterOn = 50
        Me.Graph1.Location = New System.Drawing.Point(3, 16)
        Me.Graph1.Name = "Graph1"
        Me.Graph1.NumberOfGradiations = 5
        Me.Graph1.ScaleEnd = 100
        Me.Graph1.ScaleStart = 0
        Me.Graph1.Size = New System.Drawing.Size(756, 244)
        Me.Graph1.TabIndex = 0
        Me.Graph1.TextsColor = System.Drawing.Color.Black
        Me.Graph1.UnitIsSecond = True
        '
        'Graph2
        '
        Me.Graph2.AutoScale = False
        Me.Graph2.ColorOfGradiations = System.Drawing.Color.DarkGray
        Me.Graph2.DefaultScaleEnd = 100
        Me.Graph2.DefaultScaleStart = 0
        Me.Graph2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graph2.GraphColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(86, Byte), Integer))
        Me.Graph2.GraphName = "Total RAM Usage"
        Me.Graph2.HasContextMenu = False
        Me.Graph2.KeepCenter = False
        Me.Graph2.KeepCenterOn = 50
        Me.Graph2.Location = New System.Drawing.Point(3, 16)
        Me.Graph2.Name = "Graph2"
        Me.Graph2.NumberOfGradiations = 5
        Me.Graph2.ScaleEnd = 100
        Me.Graph2.ScaleStart = 0
        Me.Graph2.Size = New System.Drawing.Size(756, 244)
        Me.Graph2.TabIndex = 0
        Me.Graph2.TextsColor = System.Drawing.Color.Black
        Me.Graph2.UnitIsSecond = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'computermonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(768, 538)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "computermonitor"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Computer Monitor - Dalmeza DalnoVia"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Graph1 As graph
    Friend WithEvents Graph2 As graph
    Friend WithEvents Timer1 As Timer
End Class
