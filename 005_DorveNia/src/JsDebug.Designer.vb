<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JsDebug
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.txtDebug = New System.Windows.Forms.TextBox()
        Me.cmbPulisci = New System.Windows.Forms.Button()
        Me.SuspendLayout
        '
        'txtDebug
        '
        Me.txtDebug.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDebug.Font = New System.Drawing.Font("Courier", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDebug.Location = New System.Drawing.Point(13, 13)
        Me.txtDebug.MaxLength = 900000000
        Me.txtDebug.Multiline = true
        Me.txtDebug.Name = "txtDebug"
        Me.txtDebug.Size = New System.Drawing.Size(892, 401)
        Me.txtDebug.TabIndex = 0
        '
        'cmbPulisci
        '
        Me.cmbPulisci.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmbPulisci.Location = New System.Drawing.Point(679, 420)
        Me.cmbPulisci.Name = "cmbPulisci"
        Me.cmbPulisci.Size = New System.Drawing.Size(226, 23)
        Me.cmbPulisci.TabIndex = 1
        Me.cmbPulisci.Text = "cmdPulisci"
        Me.cmbPulisci.UseVisualStyleBackColor = true
        '
        'JsDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 450)
        Me.Controls.Add(Me.cmbPulisci)
        Me.Controls.Add(Me.txtDebug)
        Me.Name = "JsDebug"
        Me.Text = "JsDebug"
        Me.ResumeLayout(false)
        Me.PerformLayout

    End Sub

    Friend WithEvents txtDebug As System.Windows.Forms.TextBox
    Friend WithEvents cmbPulisci As System.Windows.Forms.Button
End Class
