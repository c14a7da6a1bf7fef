<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_monouso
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
        Me.lblconsumazioniMonouso = New System.Windows.Forms.Label()
        Me.monouso_txtConsumazioni = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblconsumazioniMonouso
        '
        Me.lblconsumazioniMonouso.AutoSize = True
        Me.lblconsumazioniMonouso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconsumazioniMonouso.Location = New System.Drawing.Point(3, 0)
        Me.lblconsumazioniMonouso.Name = "lblconsumazioniMonouso"
        Me.lblconsumazioniMonouso.Size = New System.Drawing.Size(125, 13)
        Me.lblconsumazioniMonouso.TabIndex = 49
        Me.lblconsumazioniMonouso.Text = "lblconsumazioniMonouso"
        '
        'monouso_txtConsumazioni
        '
        Me.monouso_txtConsumazioni.Location = New System.Drawing.Point(6, 19)
        Me.monouso_txtConsumazioni.Name = "monouso_txtConsumazioni"
        Me.monouso_txtConsumazioni.Size = New System.Drawing.Size(122, 20)
        Me.monouso_txtConsumazioni.TabIndex = 48
        Me.monouso_txtConsumazioni.Text = "0"
        '
        'bi_monouso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblconsumazioniMonouso)
        Me.Controls.Add(Me.monouso_txtConsumazioni)
        Me.Name = "bi_monouso"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblconsumazioniMonouso As System.Windows.Forms.Label
    Public WithEvents monouso_txtConsumazioni As System.Windows.Forms.TextBox

End Class
