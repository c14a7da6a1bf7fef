<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_operatore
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
        Me.lblconsumazionixKit = New System.Windows.Forms.Label()
        Me.operatore_txtQtaBlocco = New System.Windows.Forms.TextBox()
        Me.lblNumKit = New System.Windows.Forms.Label()
        Me.operatore_txtNumBlocchi = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblconsumazionixKit
        '
        Me.lblconsumazionixKit.AutoSize = True
        Me.lblconsumazionixKit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblconsumazionixKit.Location = New System.Drawing.Point(74, 4)
        Me.lblconsumazionixKit.Name = "lblconsumazionixKit"
        Me.lblconsumazionixKit.Size = New System.Drawing.Size(98, 13)
        Me.lblconsumazionixKit.TabIndex = 49
        Me.lblconsumazionixKit.Text = "lblconsumazionixKit"
        '
        'operatore_txtQtaBlocco
        '
        Me.operatore_txtQtaBlocco.Location = New System.Drawing.Point(77, 23)
        Me.operatore_txtQtaBlocco.Name = "operatore_txtQtaBlocco"
        Me.operatore_txtQtaBlocco.Size = New System.Drawing.Size(122, 20)
        Me.operatore_txtQtaBlocco.TabIndex = 48
        Me.operatore_txtQtaBlocco.Text = "0"
        '
        'lblNumKit
        '
        Me.lblNumKit.AutoSize = True
        Me.lblNumKit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumKit.Location = New System.Drawing.Point(0, 4)
        Me.lblNumKit.Name = "lblNumKit"
        Me.lblNumKit.Size = New System.Drawing.Size(51, 13)
        Me.lblNumKit.TabIndex = 47
        Me.lblNumKit.Text = "lblNumKit"
        '
        'operatore_txtNumBlocchi
        '
        Me.operatore_txtNumBlocchi.Location = New System.Drawing.Point(3, 23)
        Me.operatore_txtNumBlocchi.Name = "operatore_txtNumBlocchi"
        Me.operatore_txtNumBlocchi.Size = New System.Drawing.Size(66, 20)
        Me.operatore_txtNumBlocchi.TabIndex = 46
        Me.operatore_txtNumBlocchi.Text = "0"
        '
        'bi_operatore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblconsumazionixKit)
        Me.Controls.Add(Me.operatore_txtQtaBlocco)
        Me.Controls.Add(Me.lblNumKit)
        Me.Controls.Add(Me.operatore_txtNumBlocchi)
        Me.Name = "bi_operatore"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblconsumazionixKit As System.Windows.Forms.Label
    Private WithEvents lblNumKit As System.Windows.Forms.Label
    Friend WithEvents operatore_txtQtaBlocco As System.Windows.Forms.TextBox
    Friend WithEvents operatore_txtNumBlocchi As System.Windows.Forms.TextBox

End Class
