<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_prepagata
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
      Private Sub InitializeComponent()
        Me.pnlValore = New System.Windows.Forms.Panel
        Me.prepagata_txtValore = New System.Windows.Forms.MaskedTextBox
        Me.lblValore = New System.Windows.Forms.Label
        Me.pnlConsumazioni = New System.Windows.Forms.Panel
        Me.lblConsumazioni = New System.Windows.Forms.Label
        Me.prepagata_txtCredito = New System.Windows.Forms.TextBox
        Me.rdoPrepagataValore = New System.Windows.Forms.RadioButton
        Me.rdoPrepagataConsumazioni = New System.Windows.Forms.RadioButton
        Me.pnlValore.SuspendLayout()
        Me.pnlConsumazioni.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlValore
        '
        Me.pnlValore.Controls.Add(Me.prepagata_txtValore)
        Me.pnlValore.Controls.Add(Me.lblValore)
        Me.pnlValore.Location = New System.Drawing.Point(131, 49)
        Me.pnlValore.Name = "pnlValore"
        Me.pnlValore.Size = New System.Drawing.Size(324, 28)
        Me.pnlValore.TabIndex = 8
        Me.pnlValore.Visible = False
        '
        'prepagata_txtValore
        '
        Me.prepagata_txtValore.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.prepagata_txtValore.Location = New System.Drawing.Point(140, 4)
        Me.prepagata_txtValore.Mask = "00.00"
        Me.prepagata_txtValore.Name = "prepagata_txtValore"
        Me.prepagata_txtValore.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.prepagata_txtValore.Size = New System.Drawing.Size(48, 20)
        Me.prepagata_txtValore.TabIndex = 37
        Me.prepagata_txtValore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.prepagata_txtValore.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblValore
        '
        Me.lblValore.AutoSize = True
        Me.lblValore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValore.Location = New System.Drawing.Point(12, 7)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Size = New System.Drawing.Size(47, 13)
        Me.lblValore.TabIndex = 6
        Me.lblValore.Text = "lblValore"
        '
        'pnlConsumazioni
        '
        Me.pnlConsumazioni.Controls.Add(Me.lblConsumazioni)
        Me.pnlConsumazioni.Controls.Add(Me.prepagata_txtCredito)
        Me.pnlConsumazioni.Location = New System.Drawing.Point(131, 3)
        Me.pnlConsumazioni.Name = "pnlConsumazioni"
        Me.pnlConsumazioni.Size = New System.Drawing.Size(324, 28)
        Me.pnlConsumazioni.TabIndex = 7
        '
        'lblConsumazioni
        '
        Me.lblConsumazioni.AutoSize = True
        Me.lblConsumazioni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsumazioni.Location = New System.Drawing.Point(12, 8)
        Me.lblConsumazioni.Name = "lblConsumazioni"
        Me.lblConsumazioni.Size = New System.Drawing.Size(82, 13)
        Me.lblConsumazioni.TabIndex = 5
        Me.lblConsumazioni.Text = "lblConsumazioni"
        '
        'prepagata_txtCredito
        '
        Me.prepagata_txtCredito.Location = New System.Drawing.Point(140, 4)
        Me.prepagata_txtCredito.Name = "prepagata_txtCredito"
        Me.prepagata_txtCredito.Size = New System.Drawing.Size(48, 20)
        Me.prepagata_txtCredito.TabIndex = 4
        Me.prepagata_txtCredito.Text = "0"
        Me.prepagata_txtCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdoPrepagataValore
        '
        Me.rdoPrepagataValore.AutoSize = True
        Me.rdoPrepagataValore.Location = New System.Drawing.Point(5, 54)
        Me.rdoPrepagataValore.Name = "rdoPrepagataValore"
        Me.rdoPrepagataValore.Size = New System.Drawing.Size(119, 17)
        Me.rdoPrepagataValore.TabIndex = 6
        Me.rdoPrepagataValore.Text = "rdoPrepagataValore"
        Me.rdoPrepagataValore.UseVisualStyleBackColor = True
        '
        'rdoPrepagataConsumazioni
        '
        Me.rdoPrepagataConsumazioni.AutoSize = True
        Me.rdoPrepagataConsumazioni.Checked = True
        Me.rdoPrepagataConsumazioni.Location = New System.Drawing.Point(5, 9)
        Me.rdoPrepagataConsumazioni.Name = "rdoPrepagataConsumazioni"
        Me.rdoPrepagataConsumazioni.Size = New System.Drawing.Size(154, 17)
        Me.rdoPrepagataConsumazioni.TabIndex = 5
        Me.rdoPrepagataConsumazioni.TabStop = True
        Me.rdoPrepagataConsumazioni.Text = "rdoPrepagataConsumazioni"
        Me.rdoPrepagataConsumazioni.UseVisualStyleBackColor = True
        '
        'bi_prepagata
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlValore)
        Me.Controls.Add(Me.pnlConsumazioni)
        Me.Controls.Add(Me.rdoPrepagataValore)
        Me.Controls.Add(Me.rdoPrepagataConsumazioni)
        Me.Name = "bi_prepagata"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.pnlValore.ResumeLayout(False)
        Me.pnlValore.PerformLayout()
        Me.pnlConsumazioni.ResumeLayout(False)
        Me.pnlConsumazioni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlValore As System.Windows.Forms.Panel
    Private WithEvents lblValore As System.Windows.Forms.Label
    Private WithEvents pnlConsumazioni As System.Windows.Forms.Panel
    Private WithEvents lblConsumazioni As System.Windows.Forms.Label
    Public WithEvents prepagata_txtValore As System.Windows.Forms.MaskedTextBox
    Public WithEvents prepagata_txtCredito As System.Windows.Forms.TextBox
    Public WithEvents rdoPrepagataValore As System.Windows.Forms.RadioButton
    Public WithEvents rdoPrepagataConsumazioni As System.Windows.Forms.RadioButton

End Class
