<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim formResources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.tableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImgTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgTreeView24 = New System.Windows.Forms.ImageList(Me.components)
        Me.statusStripMain = New System.Windows.Forms.StatusStrip()
        Me.toolStripStatusLabelStato = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolver = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolUpdate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.sp1 = New System.Windows.Forms.SplitContainer()
        Me.splitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblTitoloTreeView = New System.Windows.Forms.Label()
        Me.trv = New System.Windows.Forms.TreeView()
        Me.sp2 = New System.Windows.Forms.SplitContainer()
        Me.sp3 = New System.Windows.Forms.SplitContainer()
        Me.tmrConnectionCydetro = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConnectionBi = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConnectionJs = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.tableLayoutPanel1.SuspendLayout()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statusStripMain.SuspendLayout()
        Me.panel1.SuspendLayout()
        CType(Me.sp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sp1.Panel1.SuspendLayout()
        Me.sp1.Panel2.SuspendLayout()
        Me.sp1.SuspendLayout()
        CType(Me.splitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer2.Panel1.SuspendLayout()
        Me.splitContainer2.Panel2.SuspendLayout()
        Me.splitContainer2.SuspendLayout()
        CType(Me.sp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sp2.Panel1.SuspendLayout()
        Me.sp2.SuspendLayout()
        CType(Me.sp3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sp3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.tableLayoutPanel1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1034, 72)
        Me.pnlTop.TabIndex = 5
        '
        'tableLayoutPanel1
        '
        Me.tableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.tableLayoutPanel1.ColumnCount = 2
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 81.48734!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.51266!))
        Me.tableLayoutPanel1.Controls.Add(Me.pictureBox2, 0, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.pictureBox1, 0, 0)
        Me.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.tableLayoutPanel1.Name = "tableLayoutPanel1"
        Me.tableLayoutPanel1.RowCount = 1
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.tableLayoutPanel1.Size = New System.Drawing.Size(1034, 72)
        Me.tableLayoutPanel1.TabIndex = 0
        '
        'pictureBox2
        '
        Me.pictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictureBox2.Location = New System.Drawing.Point(920, 3)
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.Size = New System.Drawing.Size(111, 66)
        Me.pictureBox2.TabIndex = 31
        Me.pictureBox2.TabStop = False
        '
        'pictureBox1
        '
        Me.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureBox1.Image = Global.DorveNia.My.Resources.Resources.banner_top2
        Me.pictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(836, 66)
        Me.pictureBox1.TabIndex = 30
        Me.pictureBox1.TabStop = False
        '
        'ImgTreeView
        '
        Me.ImgTreeView.ImageStream = CType(formResources.GetObject("ImgTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgTreeView.Images.SetKeyName(0, "Carte.png")
        Me.ImgTreeView.Images.SetKeyName(1, "Setupcardthumb.png")
        Me.ImgTreeView.Images.SetKeyName(2, "Operatorcardthumb.png")
        Me.ImgTreeView.Images.SetKeyName(3, "Prepaidrcardthumb.png")
        Me.ImgTreeView.Images.SetKeyName(4, "Prepaidrcardthumb.png")
        Me.ImgTreeView.Images.SetKeyName(5, "Monousothumb.png")
        Me.ImgTreeView.Images.SetKeyName(6, "Clonethumb.png")
        Me.ImgTreeView.Images.SetKeyName(7, "Readerthumb.png")
        Me.ImgTreeView.Images.SetKeyName(8, "CardMaster_thumbs.png")
        '
        'ImgTreeView24
        '
        Me.ImgTreeView24.ImageStream = CType(formResources.GetObject("ImgTreeView24.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgTreeView24.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgTreeView24.Images.SetKeyName(0, "logotipo_24.png")
        Me.ImgTreeView24.Images.SetKeyName(1, "X2.png")
        Me.ImgTreeView24.Images.SetKeyName(2, "XL.png")
        Me.ImgTreeView24.Images.SetKeyName(3, "I1.png")
        Me.ImgTreeView24.Images.SetKeyName(4, "Clonethumb.png")
        Me.ImgTreeView24.Images.SetKeyName(5, "Monousothumb.png")
        Me.ImgTreeView24.Images.SetKeyName(6, "Operatorcardthumb.png")
        Me.ImgTreeView24.Images.SetKeyName(7, "Prepaidrcardthumb.png")
        Me.ImgTreeView24.Images.SetKeyName(8, "Readerthumb.png")
        Me.ImgTreeView24.Images.SetKeyName(9, "Setupcardthumb.png")
        Me.ImgTreeView24.Images.SetKeyName(10, "Master.png")
        Me.ImgTreeView24.Images.SetKeyName(11, "cydetro_t.png")
        Me.ImgTreeView24.Images.SetKeyName(12, "bi.fw.png")
        Me.ImgTreeView24.Images.SetKeyName(13, "js_logo_24.png")
        Me.ImgTreeView24.Images.SetKeyName(14, "tagJs.bmp")
        '
        'statusStripMain
        '
        Me.statusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripStatusLabelStato, Me.toolver, Me.ToolStripStatusLabel1, Me.toolUpdate})
        Me.statusStripMain.Location = New System.Drawing.Point(0, 540)
        Me.statusStripMain.Name = "statusStrip"
        Me.statusStripMain.Size = New System.Drawing.Size(1034, 22)
        Me.statusStripMain.TabIndex = 6
        Me.statusStripMain.Text = "StatusStrip"
        '
        'toolStripStatusLabelStato
        '
        Me.toolStripStatusLabelStato.Name = "toolStripStatusLabel"
        Me.toolStripStatusLabelStato.Size = New System.Drawing.Size(463, 17)
        Me.toolStripStatusLabelStato.Text = "Stato                                                                                                                                               "
        '
        'toolver
        '
        Me.toolver.ActiveLinkColor = System.Drawing.SystemColors.Control
        Me.toolver.AutoSize = False
        Me.toolver.BackColor = System.Drawing.SystemColors.Control
        Me.toolver.Name = "toolver"
        Me.toolver.Size = New System.Drawing.Size(200, 17)
        Me.toolver.Text = "ver. 1.0.0.1                                                                            "
        Me.toolver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(311, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = " "
        '
        'toolUpdate
        '
        Me.toolUpdate.Name = "toolUpdate"
        Me.toolUpdate.Size = New System.Drawing.Size(45, 17)
        Me.toolUpdate.Text = "Update"
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.sp1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel1.Location = New System.Drawing.Point(0, 72)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(1034, 468)
        Me.panel1.TabIndex = 10
        '
        'sp1
        '
        Me.sp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sp1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sp1.Location = New System.Drawing.Point(0, 0)
        Me.sp1.Name = "sp1"
        '
        'sp1.Panel1
        '
        Me.sp1.Panel1.Controls.Add(Me.splitContainer2)
        '
        'sp1.Panel2
        '
        Me.sp1.Panel2.Controls.Add(Me.sp2)
        Me.sp1.Size = New System.Drawing.Size(1034, 468)
        Me.sp1.SplitterDistance = 210
        Me.sp1.TabIndex = 0
        '
        'splitContainer2
        '
        Me.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitContainer2.IsSplitterFixed = True
        Me.splitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.splitContainer2.Name = "splitContainer2"
        Me.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitContainer2.Panel1
        '
        Me.splitContainer2.Panel1.Controls.Add(Me.lblTitoloTreeView)
        '
        'splitContainer2.Panel2
        '
        Me.splitContainer2.Panel2.Controls.Add(Me.trv)
        Me.splitContainer2.Size = New System.Drawing.Size(210, 468)
        Me.splitContainer2.SplitterDistance = 25
        Me.splitContainer2.TabIndex = 0
        '
        'lblTitoloTreeView
        '
        Me.lblTitoloTreeView.AutoSize = True
        Me.lblTitoloTreeView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitoloTreeView.Location = New System.Drawing.Point(3, 7)
        Me.lblTitoloTreeView.Name = "lblTitoloTreeView"
        Me.lblTitoloTreeView.Size = New System.Drawing.Size(41, 13)
        Me.lblTitoloTreeView.TabIndex = 0
        Me.lblTitoloTreeView.Text = "label1"
        '
        'trv
        '
        Me.trv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv.HideSelection = False
        Me.trv.ItemHeight = 18
        Me.trv.Location = New System.Drawing.Point(0, 0)
        Me.trv.Name = "trv"
        Me.trv.Size = New System.Drawing.Size(210, 439)
        Me.trv.TabIndex = 0
        '
        'sp2
        '
        Me.sp2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sp2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.sp2.IsSplitterFixed = True
        Me.sp2.Location = New System.Drawing.Point(0, 0)
        Me.sp2.Name = "sp2"
        Me.sp2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sp2.Panel1
        '
        Me.sp2.Panel1.Controls.Add(Me.sp3)
        Me.sp2.Panel2Collapsed = True
        Me.sp2.Size = New System.Drawing.Size(820, 468)
        Me.sp2.SplitterDistance = 370
        Me.sp2.TabIndex = 0
        '
        'sp3
        '
        Me.sp3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sp3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sp3.IsSplitterFixed = True
        Me.sp3.Location = New System.Drawing.Point(0, 0)
        Me.sp3.Name = "sp3"
        Me.sp3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.sp3.Size = New System.Drawing.Size(820, 468)
        Me.sp3.SplitterDistance = 25
        Me.sp3.TabIndex = 0
        '
        'tmrConnectionCydetro
        '
        Me.tmrConnectionCydetro.Interval = 1200
        '
        'tmrConnectionBi
        '
        Me.tmrConnectionBi.Interval = 1100
        '
        'tmrConnectionJs
        '
        Me.tmrConnectionJs.Interval = 1100
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 562)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.statusStripMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(formResources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1010, 560)
        Me.Name = "Main"
        Me.Text = "SV Manager - Gestione prodotti AlsaDex"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlTop.ResumeLayout(False)
        Me.tableLayoutPanel1.ResumeLayout(False)
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statusStripMain.ResumeLayout(False)
        Me.statusStripMain.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.sp1.Panel1.ResumeLayout(False)
        Me.sp1.Panel2.ResumeLayout(False)
        CType(Me.sp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sp1.ResumeLayout(False)
        Me.splitContainer2.Panel1.ResumeLayout(False)
        Me.splitContainer2.Panel1.PerformLayout()
        Me.splitContainer2.Panel2.ResumeLayout(False)
        CType(Me.splitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer2.ResumeLayout(False)
        Me.sp2.Panel1.ResumeLayout(False)
        CType(Me.sp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sp2.ResumeLayout(False)
        CType(Me.sp3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sp3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents pnlTop As System.Windows.Forms.Panel
    Private WithEvents tableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents pictureBox2 As System.Windows.Forms.PictureBox
    Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents ImgTreeView As System.Windows.Forms.ImageList
    Private WithEvents ImgTreeView24 As System.Windows.Forms.ImageList
    Private WithEvents statusStripMain As System.Windows.Forms.StatusStrip
    Private WithEvents toolStripStatusLabelStato As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents toolver As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents sp1 As System.Windows.Forms.SplitContainer
    Private WithEvents splitContainer2 As System.Windows.Forms.SplitContainer
    Private WithEvents lblTitoloTreeView As System.Windows.Forms.Label
    Private WithEvents sp2 As System.Windows.Forms.SplitContainer
    Private WithEvents sp3 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents toolUpdate As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tmrConnectionCydetro As System.Windows.Forms.Timer
    Private WithEvents tmrConnectionBi As System.Windows.Forms.Timer
    Public WithEvents trv As System.Windows.Forms.TreeView
    Private WithEvents tmrConnectionJs As System.Windows.Forms.Timer

End Class
