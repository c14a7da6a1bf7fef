<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_postpagata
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
        Me.postpagata_txtmaxValore = New System.Windows.Forms.MaskedTextBox
        Me.lblValoreMassimo = New System.Windows.Forms.Label
        Me.postpagata_txtValoreIniziale = New System.Windows.Forms.MaskedTextBox
        Me.lblValoreIniziale = New System.Windows.Forms.Label
        Me.pnlConsumazioni = New System.Windows.Forms.Panel
        Me.lblDebitoMassimo = New System.Windows.Forms.Label
        Me.postpagata_txtMaxDebito = New System.Windows.Forms.TextBox
        Me.lblDebitoIniziale = New System.Windows.Forms.Label
        Me.postpagata_txtdebitoIniziale = New System.Windows.Forms.TextBox
        Me.rdoPostpagataValore = New System.Windows.Forms.RadioButton
        Me.rdoPostpagataConsumazioni = New System.Windows.Forms.RadioButton
        Me.pnlValore.SuspendLayout()
        Me.pnlConsumazioni.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlValore
        '
        Me.pnlValore.Controls.Add(Me.postpagata_txtmaxValore)
        Me.pnlValore.Controls.Add(Me.lblValoreMassimo)
        Me.pnlValore.Controls.Add(Me.postpagata_txtValoreIniziale)
        Me.pnlValore.Controls.Add(Me.lblValoreIniziale)
        Me.pnlValore.Location = New System.Drawing.Point(129, 60)
        Me.pnlValore.Name = "pnlValore"
        Me.pnlValore.Size = New System.Drawing.Size(324, 51)
        Me.pnlValore.TabIndex = 8
        Me.pnlValore.Visible = False
        '
        'postpagata_txtmaxValore
        '
        Me.postpagata_txtmaxValore.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.postpagata_txtmaxValore.Location = New System.Drawing.Point(140, 29)
        Me.postpagata_txtmaxValore.Mask = "00.00"
        Me.postpagata_txtmaxValore.Name = "postpagata_txtmaxValore"
        Me.postpagata_txtmaxValore.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.postpagata_txtmaxValore.Size = New System.Drawing.Size(48, 20)
        Me.postpagata_txtmaxValore.TabIndex = 39
        Me.postpagata_txtmaxValore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.postpagata_txtmaxValore.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblValoreMassimo
        '
        Me.lblValoreMassimo.AutoSize = True
        Me.lblValoreMassimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValoreMassimo.Location = New System.Drawing.Point(12, 32)
        Me.lblValoreMassimo.Name = "lblValoreMassimo"
        Me.lblValoreMassimo.Size = New System.Drawing.Size(88, 13)
        Me.lblValoreMassimo.TabIndex = 38
        Me.lblValoreMassimo.Text = "lblValoreMassimo"
        '
        'postpagata_txtValoreIniziale
        '
        Me.postpagata_txtValoreIniziale.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.postpagata_txtValoreIniziale.Location = New System.Drawing.Point(140, 4)
        Me.postpagata_txtValoreIniziale.Mask = "00.00"
        Me.postpagata_txtValoreIniziale.Name = "postpagata_txtValoreIniziale"
        Me.postpagata_txtValoreIniziale.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.postpagata_txtValoreIniziale.Size = New System.Drawing.Size(48, 20)
        Me.postpagata_txtValoreIniziale.TabIndex = 37
        Me.postpagata_txtValoreIniziale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.postpagata_txtValoreIniziale.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'lblValoreIniziale
        '
        Me.lblValoreIniziale.AutoSize = True
        Me.lblValoreIniziale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValoreIniziale.Location = New System.Drawing.Point(12, 7)
        Me.lblValoreIniziale.Name = "lblValoreIniziale"
        Me.lblValoreIniziale.Size = New System.Drawing.Size(79, 13)
        Me.lblValoreIniziale.TabIndex = 6
        Me.lblValoreIniziale.Text = "lblValoreIniziale"
        '
        'pnlConsumazioni
        '
        Me.pnlConsumazioni.Controls.Add(Me.lblDebitoMassimo)
        Me.pnlConsumazioni.Controls.Add(Me.postpagata_txtMaxDebito)
        Me.pnlConsumazioni.Controls.Add(Me.lblDebitoIniziale)
        Me.pnlConsumazioni.Controls.Add(Me.postpagata_txtdebitoIniziale)
        Me.pnlConsumazioni.Location = New System.Drawing.Point(129, 3)
        Me.pnlConsumazioni.Name = "pnlConsumazioni"
        Me.pnlConsumazioni.Size = New System.Drawing.Size(324, 51)
        Me.pnlConsumazioni.TabIndex = 7
        '
        'lblDebitoMassimo
        '
        Me.lblDebitoMassimo.AutoSize = True
        Me.lblDebitoMassimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitoMassimo.Location = New System.Drawing.Point(12, 32)
        Me.lblDebitoMassimo.Name = "lblDebitoMassimo"
        Me.lblDebitoMassimo.Size = New System.Drawing.Size(89, 13)
        Me.lblDebitoMassimo.TabIndex = 7
        Me.lblDebitoMassimo.Text = "lblDebitoMassimo"
        '
        'postpagata_txtMaxDebito
        '
        Me.postpagata_txtMaxDebito.Location = New System.Drawing.Point(140, 28)
        Me.postpagata_txtMaxDebito.Name = "postpagata_txtMaxDebito"
        Me.postpagata_txtMaxDebito.Size = New System.Drawing.Size(48, 20)
        Me.postpagata_txtMaxDebito.TabIndex = 6
        Me.postpagata_txtMaxDebito.Text = "0"
        Me.postpagata_txtMaxDebito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDebitoIniziale
        '
        Me.lblDebitoIniziale.AutoSize = True
        Me.lblDebitoIniziale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebitoIniziale.Location = New System.Drawing.Point(12, 8)
        Me.lblDebitoIniziale.Name = "lblDebitoIniziale"
        Me.lblDebitoIniziale.Size = New System.Drawing.Size(80, 13)
        Me.lblDebitoIniziale.TabIndex = 5
        Me.lblDebitoIniziale.Text = "lblDebitoIniziale"
        '
        'postpagata_txtdebitoIniziale
        '
        Me.postpagata_txtdebitoIniziale.Location = New System.Drawing.Point(140, 4)
        Me.postpagata_txtdebitoIniziale.Name = "postpagata_txtdebitoIniziale"
        Me.postpagata_txtdebitoIniziale.Size = New System.Drawing.Size(48, 20)
        Me.postpagata_txtdebitoIniziale.TabIndex = 4
        Me.postpagata_txtdebitoIniziale.Text = "0"
        Me.postpagata_txtdebitoIniziale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rdoPostpagataValore
        '
        Me.rdoPostpagataValore.AutoSize = True
        Me.rdoPostpagataValore.Location = New System.Drawing.Point(3, 65)
        Me.rdoPostpagataValore.Name = "rdoPostpagataValore"
        Me.rdoPostpagataValore.Size = New System.Drawing.Size(124, 17)
        Me.rdoPostpagataValore.TabIndex = 6
        Me.rdoPostpagataValore.Text = "rdoPostpagataValore"
        Me.rdoPostpagataValore.UseVisualStyleBackColor = True
        '
        'rdoPostpagataConsumazioni
        '
        Me.rdoPostpagataConsumazioni.AutoSize = True
        Me.rdoPostpagataConsumazioni.Checked = True
        Me.rdoPostpagataConsumazioni.Location = New System.Drawing.Point(3, 9)
        Me.rdoPostpagataConsumazioni.Name = "rdoPostpagataConsumazioni"
        Me.rdoPostpagataConsumazioni.Size = New System.Drawing.Size(159, 17)
        Me.rdoPostpagataConsumazioni.TabIndex = 5
        Me.rdoPostpagataConsumazioni.TabStop = True
        Me.rdoPostpagataConsumazioni.Text = "rdoPostpagataConsumazioni"
        Me.rdoPostpagataConsumazioni.UseVisualStyleBackColor = True
        '
        'bi_postpagata
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlValore)
        Me.Controls.Add(Me.pnlConsumazioni)
        Me.Controls.Add(Me.rdoPostpagataValore)
        Me.Controls.Add(Me.rdoPostpagataConsumazioni)
        Me.Name = "bi_postpagata"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.pnlValore.ResumeLayout(False)
        Me.pnlValore.PerformLayout()
        Me.pnlConsumazioni.ResumeLayout(False)
        Me.pnlConsumazioni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlValore As System.Windows.Forms.Panel
    Private WithEvents postpagata_txtmaxValore As System.Windows.Forms.MaskedTextBox
    Private WithEvents lblValoreMassimo As System.Windows.Forms.Label
    Private WithEvents postpagata_txtValoreIniziale As System.Windows.Forms.MaskedTextBox
    Private WithEvents lblValoreIniziale As System.Windows.Forms.Label
    Private WithEvents pnlConsumazioni As System.Windows.Forms.Panel
    Private WithEvents lblDebitoMassimo As System.Windows.Forms.Label
    Private WithEvents postpagata_txtMaxDebito As System.Windows.Forms.TextBox
    Private WithEvents lblDebitoIniziale As System.Windows.Forms.Label
    Private WithEvents postpagata_txtdebitoIniziale As System.Windows.Forms.TextBox
    Private WithEvents rdoPostpagataValore As System.Windows.Forms.RadioButton
    Private WithEvents rdoPostpagataConsumazioni As System.Windows.Forms.RadioButton

End Class
