<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fascejs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdJsFascePrezzi = New System.Windows.Forms.DataGridView()
        Me.chkEnableGruppo4 = New System.Windows.Forms.CheckBox()
        Me.chkEnableGruppo3 = New System.Windows.Forms.CheckBox()
        Me.lblJsNFasce = New System.Windows.Forms.Label()
        Me.txtNFasce = New System.Windows.Forms.TextBox()
        Me.cmbOK = New System.Windows.Forms.Button()
        Me.cmbAnnulla = New System.Windows.Forms.Button()
        CType(Me.grdJsFascePrezzi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdJsFascePrezzi
        '
        Me.grdJsFascePrezzi.AllowUserToAddRows = False
        Me.grdJsFascePrezzi.AllowUserToDeleteRows = False
        Me.grdJsFascePrezzi.AllowUserToResizeColumns = False
        Me.grdJsFascePrezzi.AllowUserToResizeRows = False
        Me.grdJsFascePrezzi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdJsFascePrezzi.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.grdJsFascePrezzi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdJsFascePrezzi.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdJsFascePrezzi.Location = New System.Drawing.Point(12, 55)
        Me.grdJsFascePrezzi.MultiSelect = False
        Me.grdJsFascePrezzi.Name = "grdJsFascePrezzi"
        Me.grdJsFascePrezzi.RowHeadersVisible = False
        Me.grdJsFascePrezzi.RowTemplate.Height = 18
        Me.grdJsFascePrezzi.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdJsFascePrezzi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdJsFascePrezzi.Size = New System.Drawing.Size(485, 369)
        Me.grdJsFascePrezzi.TabIndex = 71
        '
        'chkEnableGruppo4
        '
        Me.chkEnableGruppo4.AutoSize = True
        Me.chkEnableGruppo4.Location = New System.Drawing.Point(12, 31)
        Me.chkEnableGruppo4.Name = "chkEnableGruppo4"
        Me.chkEnableGruppo4.Size = New System.Drawing.Size(102, 17)
        Me.chkEnableGruppo4.TabIndex = 76
        Me.chkEnableGruppo4.Text = "Disabilita buzzer"
        Me.chkEnableGruppo4.UseVisualStyleBackColor = True
        '
        'chkEnableGruppo3
        '
        Me.chkEnableGruppo3.AutoSize = True
        Me.chkEnableGruppo3.Location = New System.Drawing.Point(12, 12)
        Me.chkEnableGruppo3.Name = "chkEnableGruppo3"
        Me.chkEnableGruppo3.Size = New System.Drawing.Size(94, 17)
        Me.chkEnableGruppo3.TabIndex = 75
        Me.chkEnableGruppo3.Text = "Disabilita resto"
        Me.chkEnableGruppo3.UseVisualStyleBackColor = True
        '
        'lblJsNFasce
        '
        Me.lblJsNFasce.AutoSize = True
        Me.lblJsNFasce.Location = New System.Drawing.Point(146, 13)
        Me.lblJsNFasce.Name = "lblJsNFasce"
        Me.lblJsNFasce.Size = New System.Drawing.Size(64, 13)
        Me.lblJsNFasce.TabIndex = 78
        Me.lblJsNFasce.Text = "lblJsNFasce"
        '
        'txtNFasce
        '
        Me.txtNFasce.Location = New System.Drawing.Point(149, 29)
        Me.txtNFasce.MaxLength = 5
        Me.txtNFasce.Name = "txtNFasce"
        Me.txtNFasce.Size = New System.Drawing.Size(34, 20)
        Me.txtNFasce.TabIndex = 77
        Me.txtNFasce.Text = "70"
        '
        'cmbOK
        '
        Me.cmbOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOK.Location = New System.Drawing.Point(405, 428)
        Me.cmbOK.Name = "cmbOK"
        Me.cmbOK.Size = New System.Drawing.Size(92, 23)
        Me.cmbOK.TabIndex = 79
        Me.cmbOK.Text = "OK"
        Me.cmbOK.UseVisualStyleBackColor = True
        '
        'cmbAnnulla
        '
        Me.cmbAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAnnulla.Location = New System.Drawing.Point(302, 428)
        Me.cmbAnnulla.Name = "cmbAnnulla"
        Me.cmbAnnulla.Size = New System.Drawing.Size(97, 23)
        Me.cmbAnnulla.TabIndex = 80
        Me.cmbAnnulla.Text = "Annulla"
        Me.cmbAnnulla.UseVisualStyleBackColor = True
        '
        'fascejs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 454)
        Me.Controls.Add(Me.cmbAnnulla)
        Me.Controls.Add(Me.cmbOK)
        Me.Controls.Add(Me.lblJsNFasce)
        Me.Controls.Add(Me.txtNFasce)
        Me.Controls.Add(Me.chkEnableGruppo4)
        Me.Controls.Add(Me.chkEnableGruppo3)
        Me.Controls.Add(Me.grdJsFascePrezzi)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fascejs"
        Me.Text = "Lista prezzi"
        CType(Me.grdJsFascePrezzi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdJsFascePrezzi As System.Windows.Forms.DataGridView
    Friend WithEvents chkEnableGruppo4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableGruppo3 As System.Windows.Forms.CheckBox
    Friend WithEvents lblJsNFasce As System.Windows.Forms.Label
    Friend WithEvents txtNFasce As System.Windows.Forms.TextBox
    Friend WithEvents cmbOK As System.Windows.Forms.Button
    Friend WithEvents cmbAnnulla As System.Windows.Forms.Button

End Class
