<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyManager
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTipoTag = New System.Windows.Forms.Label()
        Me.txtTipoTag = New System.Windows.Forms.TextBox()
        Me.lblSerialeTag = New System.Windows.Forms.Label()
        Me.txtSeriale = New System.Windows.Forms.TextBox()
        Me.lblCreditoChiave = New System.Windows.Forms.Label()
        Me.txtCredito = New System.Windows.Forms.TextBox()
        Me.cmdImpostaCreditoChiave = New System.Windows.Forms.Button()
        Me.cmdResetChiave = New System.Windows.Forms.Button()
        Me.cmdCreaChiaveUtente = New System.Windows.Forms.Button()
        Me.txtStatoOperazione = New System.Windows.Forms.TextBox()
        Me.lblStatoOperazione = New System.Windows.Forms.Label()
        Me.cmdLeggiChiave = New System.Windows.Forms.Button()
        Me.lblJsGruppoChiave = New System.Windows.Forms.Label()
        Me.txtJsGruppoChiave = New System.Windows.Forms.TextBox()
        Me.lblAlertBattesimo = New System.Windows.Forms.Label()
        Me.lblCodiceGestoreChiave = New System.Windows.Forms.Label()
        Me.txtCodiceGestoreChiave = New System.Windows.Forms.TextBox()
        Me.lblLicenzeTag = New System.Windows.Forms.Label()
        Me.txtLicenzeTag = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblTipoTag
        '
        Me.lblTipoTag.AutoSize = True
        Me.lblTipoTag.Location = New System.Drawing.Point(194, 102)
        Me.lblTipoTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTipoTag.Name = "lblTipoTag"
        Me.lblTipoTag.Size = New System.Drawing.Size(122, 20)
        Me.lblTipoTag.TabIndex = 82
        Me.lblTipoTag.Text = "Tipo Tag/Chiave"
        '
        'txtTipoTag
        '
        Me.txtTipoTag.Location = New System.Drawing.Point(189, 128)
        Me.txtTipoTag.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTipoTag.MaxLength = 55
        Me.txtTipoTag.Name = "txtTipoTag"
        Me.txtTipoTag.ReadOnly = True
        Me.txtTipoTag.Size = New System.Drawing.Size(148, 26)
        Me.txtTipoTag.TabIndex = 81
        '
        'lblSerialeTag
        '
        Me.lblSerialeTag.AutoSize = True
        Me.lblSerialeTag.Location = New System.Drawing.Point(10, 102)
        Me.lblSerialeTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSerialeTag.Name = "lblSerialeTag"
        Me.lblSerialeTag.Size = New System.Drawing.Size(58, 20)
        Me.lblSerialeTag.TabIndex = 80
        Me.lblSerialeTag.Text = "Seriale"
        '
        'txtSeriale
        '
        Me.txtSeriale.Location = New System.Drawing.Point(6, 128)
        Me.txtSeriale.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtSeriale.MaxLength = 55
        Me.txtSeriale.Name = "txtSeriale"
        Me.txtSeriale.ReadOnly = True
        Me.txtSeriale.Size = New System.Drawing.Size(172, 26)
        Me.txtSeriale.TabIndex = 79
        '
        'lblCreditoChiave
        '
        Me.lblCreditoChiave.AutoSize = True
        Me.lblCreditoChiave.Location = New System.Drawing.Point(214, 208)
        Me.lblCreditoChiave.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCreditoChiave.Name = "lblCreditoChiave"
        Me.lblCreditoChiave.Size = New System.Drawing.Size(60, 20)
        Me.lblCreditoChiave.TabIndex = 84
        Me.lblCreditoChiave.Text = "Credito"
        '
        'txtCredito
        '
        Me.txtCredito.Location = New System.Drawing.Point(219, 232)
        Me.txtCredito.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCredito.MaxLength = 100
        Me.txtCredito.Name = "txtCredito"
        Me.txtCredito.Size = New System.Drawing.Size(100, 26)
        Me.txtCredito.TabIndex = 4
        Me.txtCredito.Text = "0,00"
        '
        'cmdImpostaCreditoChiave
        '
        Me.cmdImpostaCreditoChiave.Location = New System.Drawing.Point(486, 229)
        Me.cmdImpostaCreditoChiave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdImpostaCreditoChiave.Name = "cmdImpostaCreditoChiave"
        Me.cmdImpostaCreditoChiave.Size = New System.Drawing.Size(200, 35)
        Me.cmdImpostaCreditoChiave.TabIndex = 5
        Me.cmdImpostaCreditoChiave.Text = "Imposta credito"
        Me.cmdImpostaCreditoChiave.UseVisualStyleBackColor = True
        '
        'cmdResetChiave
        '
        Me.cmdResetChiave.Location = New System.Drawing.Point(6, 302)
        Me.cmdResetChiave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdResetChiave.Name = "cmdResetChiave"
        Me.cmdResetChiave.Size = New System.Drawing.Size(213, 35)
        Me.cmdResetChiave.TabIndex = 6
        Me.cmdResetChiave.Text = "Reset chiave"
        Me.cmdResetChiave.UseVisualStyleBackColor = True
        '
        'cmdCreaChiaveUtente
        '
        Me.cmdCreaChiaveUtente.Location = New System.Drawing.Point(228, 302)
        Me.cmdCreaChiaveUtente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdCreaChiaveUtente.Name = "cmdCreaChiaveUtente"
        Me.cmdCreaChiaveUtente.Size = New System.Drawing.Size(458, 35)
        Me.cmdCreaChiaveUtente.TabIndex = 7
        Me.cmdCreaChiaveUtente.Text = "Genera chiave utente \ Aggiungi licenza Js"
        Me.cmdCreaChiaveUtente.UseVisualStyleBackColor = True
        '
        'txtStatoOperazione
        '
        Me.txtStatoOperazione.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatoOperazione.Location = New System.Drawing.Point(6, 34)
        Me.txtStatoOperazione.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtStatoOperazione.MaxLength = 55
        Me.txtStatoOperazione.Multiline = True
        Me.txtStatoOperazione.Name = "txtStatoOperazione"
        Me.txtStatoOperazione.ReadOnly = True
        Me.txtStatoOperazione.Size = New System.Drawing.Size(678, 61)
        Me.txtStatoOperazione.TabIndex = 88
        '
        'lblStatoOperazione
        '
        Me.lblStatoOperazione.AutoSize = True
        Me.lblStatoOperazione.Location = New System.Drawing.Point(4, 9)
        Me.lblStatoOperazione.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatoOperazione.Name = "lblStatoOperazione"
        Me.lblStatoOperazione.Size = New System.Drawing.Size(131, 20)
        Me.lblStatoOperazione.TabIndex = 89
        Me.lblStatoOperazione.Text = "Stato operazione"
        '
        'cmdLeggiChiave
        '
        Me.cmdLeggiChiave.Location = New System.Drawing.Point(352, 168)
        Me.cmdLeggiChiave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdLeggiChiave.Name = "cmdLeggiChiave"
        Me.cmdLeggiChiave.Size = New System.Drawing.Size(333, 35)
        Me.cmdLeggiChiave.TabIndex = 2
        Me.cmdLeggiChiave.Text = "Leggi chiave"
        Me.cmdLeggiChiave.UseVisualStyleBackColor = True
        '
        'lblJsGruppoChiave
        '
        Me.lblJsGruppoChiave.AutoSize = True
        Me.lblJsGruppoChiave.Location = New System.Drawing.Point(6, 208)
        Me.lblJsGruppoChiave.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblJsGruppoChiave.Name = "lblJsGruppoChiave"
        Me.lblJsGruppoChiave.Size = New System.Drawing.Size(94, 20)
        Me.lblJsGruppoChiave.TabIndex = 92
        Me.lblJsGruppoChiave.Text = "lblJsGruppo"
        '
        'txtJsGruppoChiave
        '
        Me.txtJsGruppoChiave.Location = New System.Drawing.Point(6, 234)
        Me.txtJsGruppoChiave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtJsGruppoChiave.MaxLength = 3
        Me.txtJsGruppoChiave.Name = "txtJsGruppoChiave"
        Me.txtJsGruppoChiave.Size = New System.Drawing.Size(88, 26)
        Me.txtJsGruppoChiave.TabIndex = 3
        Me.txtJsGruppoChiave.Text = "0"
        '
        'lblAlertBattesimo
        '
        Me.lblAlertBattesimo.AutoSize = True
        Me.lblAlertBattesimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertBattesimo.Location = New System.Drawing.Point(4, 272)
        Me.lblAlertBattesimo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAlertBattesimo.Name = "lblAlertBattesimo"
        Me.lblAlertBattesimo.Size = New System.Drawing.Size(61, 20)
        Me.lblAlertBattesimo.TabIndex = 93
        Me.lblAlertBattesimo.Text = "Seriale"
        '
        'lblCodiceGestoreChiave
        '
        Me.lblCodiceGestoreChiave.AutoSize = True
        Me.lblCodiceGestoreChiave.Location = New System.Drawing.Point(6, 175)
        Me.lblCodiceGestoreChiave.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCodiceGestoreChiave.Name = "lblCodiceGestoreChiave"
        Me.lblCodiceGestoreChiave.Size = New System.Drawing.Size(192, 20)
        Me.lblCodiceGestoreChiave.TabIndex = 95
        Me.lblCodiceGestoreChiave.Text = "Codice gestore per chiave"
        '
        'txtCodiceGestoreChiave
        '
        Me.txtCodiceGestoreChiave.Location = New System.Drawing.Point(212, 171)
        Me.txtCodiceGestoreChiave.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCodiceGestoreChiave.MaxLength = 10
        Me.txtCodiceGestoreChiave.Name = "txtCodiceGestoreChiave"
        Me.txtCodiceGestoreChiave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCodiceGestoreChiave.Size = New System.Drawing.Size(126, 26)
        Me.txtCodiceGestoreChiave.TabIndex = 1
        Me.txtCodiceGestoreChiave.Text = "00000000000"
        Me.txtCodiceGestoreChiave.UseSystemPasswordChar = True
        '
        'lblLicenzeTag
        '
        Me.lblLicenzeTag.AutoSize = True
        Me.lblLicenzeTag.Location = New System.Drawing.Point(482, 103)
        Me.lblLicenzeTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLicenzeTag.Name = "lblLicenzeTag"
        Me.lblLicenzeTag.Size = New System.Drawing.Size(173, 20)
        Me.lblLicenzeTag.TabIndex = 97
        Me.lblLicenzeTag.Text = "Licenze TAG disponibili"
        '
        'txtLicenzeTag
        '
        Me.txtLicenzeTag.Location = New System.Drawing.Point(485, 128)
        Me.txtLicenzeTag.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLicenzeTag.MaxLength = 55
        Me.txtLicenzeTag.Name = "txtLicenzeTag"
        Me.txtLicenzeTag.ReadOnly = True
        Me.txtLicenzeTag.Size = New System.Drawing.Size(201, 26)
        Me.txtLicenzeTag.TabIndex = 96
        Me.txtLicenzeTag.Text = "Accesso non eseguito"
        '
        'KeyManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 342)
        Me.Controls.Add(Me.lblLicenzeTag)
        Me.Controls.Add(Me.txtLicenzeTag)
        Me.Controls.Add(Me.lblCodiceGestoreChiave)
        Me.Controls.Add(Me.txtCodiceGestoreChiave)
        Me.Controls.Add(Me.lblAlertBattesimo)
        Me.Controls.Add(Me.lblJsGruppoChiave)
        Me.Controls.Add(Me.txtJsGruppoChiave)
        Me.Controls.Add(Me.cmdLeggiChiave)
        Me.Controls.Add(Me.lblStatoOperazione)
        Me.Controls.Add(Me.txtStatoOperazione)
        Me.Controls.Add(Me.cmdCreaChiaveUtente)
        Me.Controls.Add(Me.cmdResetChiave)
        Me.Controls.Add(Me.cmdImpostaCreditoChiave)
        Me.Controls.Add(Me.lblCreditoChiave)
        Me.Controls.Add(Me.txtCredito)
        Me.Controls.Add(Me.lblTipoTag)
        Me.Controls.Add(Me.txtTipoTag)
        Me.Controls.Add(Me.lblSerialeTag)
        Me.Controls.Add(Me.txtSeriale)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeyManager"
        Me.Text = "Gestione chiavi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTipoTag As System.Windows.Forms.Label
    Friend WithEvents txtTipoTag As System.Windows.Forms.TextBox
    Friend WithEvents lblSerialeTag As System.Windows.Forms.Label
    Friend WithEvents txtSeriale As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditoChiave As System.Windows.Forms.Label
    Friend WithEvents txtCredito As System.Windows.Forms.TextBox
    Friend WithEvents cmdImpostaCreditoChiave As System.Windows.Forms.Button
    Friend WithEvents cmdResetChiave As System.Windows.Forms.Button
    Friend WithEvents cmdCreaChiaveUtente As System.Windows.Forms.Button
    Friend WithEvents txtStatoOperazione As System.Windows.Forms.TextBox
    Friend WithEvents lblStatoOperazione As System.Windows.Forms.Label
    Friend WithEvents cmdLeggiChiave As System.Windows.Forms.Button
    Friend WithEvents lblJsGruppoChiave As System.Windows.Forms.Label
    Friend WithEvents txtJsGruppoChiave As System.Windows.Forms.TextBox
    Friend WithEvents lblAlertBattesimo As System.Windows.Forms.Label
    Friend WithEvents lblCodiceGestoreChiave As System.Windows.Forms.Label
    Friend WithEvents txtCodiceGestoreChiave As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenzeTag As System.Windows.Forms.Label
    Friend WithEvents txtLicenzeTag As System.Windows.Forms.TextBox
End Class
