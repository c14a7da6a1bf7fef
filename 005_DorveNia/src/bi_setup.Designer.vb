<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_setup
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpConfigurazione = New System.Windows.Forms.GroupBox()
        Me.btnAnnullaProfilo = New System.Windows.Forms.Button()
        Me.btnConfermaProfilo = New System.Windows.Forms.Button()
        Me.txtNomeProfilo = New System.Windows.Forms.TextBox()
        Me.lblDescrizioneProfilo = New System.Windows.Forms.Label()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdElimina = New System.Windows.Forms.Button()
        Me.cmdAggiungi = New System.Windows.Forms.Button()
        Me.grpReset = New System.Windows.Forms.GroupBox()
        Me.lblAbilitaReset = New System.Windows.Forms.Label()
        Me.pnlContatori = New System.Windows.Forms.Panel()
        Me.grpResetValori = New System.Windows.Forms.GroupBox()
        Me.lblResetLog = New System.Windows.Forms.Label()
        Me.lblResetCredito = New System.Windows.Forms.Label()
        Me.lblResetCodiceGestore = New System.Windows.Forms.Label()
        Me.grpResetRicariche = New System.Windows.Forms.GroupBox()
        Me.lblResetRicaricheUltimoAudit = New System.Windows.Forms.Label()
        Me.lblResetStoricoRicariche = New System.Windows.Forms.Label()
        Me.grpResetBattute = New System.Windows.Forms.GroupBox()
        Me.lblResetBattuteUltimoAudit = New System.Windows.Forms.Label()
        Me.lblResetStoricoBattute = New System.Windows.Forms.Label()
        Me.pnlParametri = New System.Windows.Forms.Panel()
        Me.pnlValoriEconomici = New System.Windows.Forms.Panel()
        Me.lblSimboloValuta = New System.Windows.Forms.Label()
        Me.lblImportoConsumazione = New System.Windows.Forms.Label()
        Me.txtImportoConsumazione = New System.Windows.Forms.MaskedTextBox()
        Me.pnlSottoscorta = New System.Windows.Forms.Panel()
        Me.txtSottoscorta = New System.Windows.Forms.NumericUpDown()
        Me.lblUsaValori = New System.Windows.Forms.Label()
        Me.lblAbilitaSottoscorta = New System.Windows.Forms.Label()
        Me.lblConteggio = New System.Windows.Forms.Label()
        Me.lblsecondi = New System.Windows.Forms.Label()
        Me.lblAntibump = New System.Windows.Forms.Label()
        Me.txtAntiBump = New System.Windows.Forms.NumericUpDown()
        Me.lblCodice = New System.Windows.Forms.Label()
        Me.txtCodice = New System.Windows.Forms.NumericUpDown()
        Me.lblDeconto = New System.Windows.Forms.Label()
        Me.lblSegnalePompa = New System.Windows.Forms.Label()
        Me.lblPompa = New System.Windows.Forms.Label()
        Me.lblTasto = New System.Windows.Forms.Label()
        Me.tglSegnalePompa = New ToggleButton_control.ToggleButton()
        Me.tglPompa = New ToggleButton_control.ToggleButton()
        Me.tglTasto = New ToggleButton_control.ToggleButton()
        Me.tglUsaValori = New ToggleButton_control.ToggleButton()
        Me.tglAbilitaSottoscorta = New ToggleButton_control.ToggleButton()
        Me.tglConteggio = New ToggleButton_control.ToggleButton()
        Me.tglDeconto = New ToggleButton_control.ToggleButton()
        Me.tglAbilitaReset = New ToggleButton_control.ToggleButton()
        Me.tglLog = New ToggleButton_control.ToggleButton()
        Me.tglCredito = New ToggleButton_control.ToggleButton()
        Me.tglCodiceGestore = New ToggleButton_control.ToggleButton()
        Me.tglResetRicaricheUltimoAudit = New ToggleButton_control.ToggleButton()
        Me.tglResetRicaricheStorico = New ToggleButton_control.ToggleButton()
        Me.tglResetBattuteUltimoAudit = New ToggleButton_control.ToggleButton()
        Me.tglResetBattuteStorico = New ToggleButton_control.ToggleButton()
        Me.grpConfigurazione.SuspendLayout()
        Me.grpReset.SuspendLayout()
        Me.pnlContatori.SuspendLayout()
        Me.grpResetValori.SuspendLayout()
        Me.grpResetRicariche.SuspendLayout()
        Me.grpResetBattute.SuspendLayout()
        Me.pnlParametri.SuspendLayout()
        Me.pnlValoriEconomici.SuspendLayout()
        Me.pnlSottoscorta.SuspendLayout()
        CType(Me.txtSottoscorta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntiBump, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCodice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpConfigurazione
        '
        Me.grpConfigurazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpConfigurazione.Controls.Add(Me.btnAnnullaProfilo)
        Me.grpConfigurazione.Controls.Add(Me.btnConfermaProfilo)
        Me.grpConfigurazione.Controls.Add(Me.txtNomeProfilo)
        Me.grpConfigurazione.Controls.Add(Me.lblDescrizioneProfilo)
        Me.grpConfigurazione.Controls.Add(Me.cmdOpen)
        Me.grpConfigurazione.Controls.Add(Me.cmdExport)
        Me.grpConfigurazione.Controls.Add(Me.cmdElimina)
        Me.grpConfigurazione.Controls.Add(Me.cmdAggiungi)
        Me.grpConfigurazione.Enabled = False
        Me.grpConfigurazione.Location = New System.Drawing.Point(3, 3)
        Me.grpConfigurazione.Name = "grpConfigurazione"
        Me.grpConfigurazione.Size = New System.Drawing.Size(785, 46)
        Me.grpConfigurazione.TabIndex = 35
        Me.grpConfigurazione.TabStop = False
        Me.grpConfigurazione.Text = "Salva Configurazione"
        '
        'btnAnnullaProfilo
        '
        Me.btnAnnullaProfilo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnullaProfilo.Location = New System.Drawing.Point(558, 15)
        Me.btnAnnullaProfilo.Name = "btnAnnullaProfilo"
        Me.btnAnnullaProfilo.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnullaProfilo.TabIndex = 25
        Me.btnAnnullaProfilo.Text = "Annulla"
        Me.btnAnnullaProfilo.UseVisualStyleBackColor = True
        Me.btnAnnullaProfilo.Visible = False
        '
        'btnConfermaProfilo
        '
        Me.btnConfermaProfilo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfermaProfilo.Location = New System.Drawing.Point(477, 15)
        Me.btnConfermaProfilo.Name = "btnConfermaProfilo"
        Me.btnConfermaProfilo.Size = New System.Drawing.Size(75, 23)
        Me.btnConfermaProfilo.TabIndex = 24
        Me.btnConfermaProfilo.Text = "Conferma"
        Me.btnConfermaProfilo.UseVisualStyleBackColor = True
        Me.btnConfermaProfilo.Visible = False
        '
        'txtNomeProfilo
        '
        Me.txtNomeProfilo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeProfilo.Location = New System.Drawing.Point(121, 17)
        Me.txtNomeProfilo.Name = "txtNomeProfilo"
        Me.txtNomeProfilo.Size = New System.Drawing.Size(345, 20)
        Me.txtNomeProfilo.TabIndex = 23
        Me.txtNomeProfilo.Visible = False
        '
        'lblDescrizioneProfilo
        '
        Me.lblDescrizioneProfilo.AutoSize = True
        Me.lblDescrizioneProfilo.Location = New System.Drawing.Point(8, 20)
        Me.lblDescrizioneProfilo.Name = "lblDescrizioneProfilo"
        Me.lblDescrizioneProfilo.Size = New System.Drawing.Size(107, 13)
        Me.lblDescrizioneProfilo.TabIndex = 22
        Me.lblDescrizioneProfilo.Text = "Nome configurazione"
        Me.lblDescrizioneProfilo.Visible = False
        '
        'cmdOpen
        '
        Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpen.Image = My.Resources.Resources.folder_red
        Me.cmdOpen.Location = New System.Drawing.Point(646, 14)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(27, 25)
        Me.cmdOpen.TabIndex = 21
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Enabled = False
        Me.cmdExport.Image = My.Resources.Resources.download
        Me.cmdExport.Location = New System.Drawing.Point(747, 14)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(27, 25)
        Me.cmdExport.TabIndex = 20
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdElimina
        '
        Me.cmdElimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdElimina.Enabled = False
        Me.cmdElimina.Image = My.Resources.Resources.button_cancel
        Me.cmdElimina.Location = New System.Drawing.Point(713, 14)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(28, 25)
        Me.cmdElimina.TabIndex = 17
        Me.cmdElimina.UseVisualStyleBackColor = True
        '
        'cmdAggiungi
        '
        Me.cmdAggiungi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAggiungi.Image = My.Resources.Resources.filesave
        Me.cmdAggiungi.Location = New System.Drawing.Point(679, 14)
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.Size = New System.Drawing.Size(28, 25)
        Me.cmdAggiungi.TabIndex = 16
        Me.cmdAggiungi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAggiungi.UseVisualStyleBackColor = True
        '
        'grpReset
        '
        Me.grpReset.Controls.Add(Me.lblAbilitaReset)
        Me.grpReset.Controls.Add(Me.tglAbilitaReset)
        Me.grpReset.Controls.Add(Me.pnlContatori)
        Me.grpReset.Location = New System.Drawing.Point(323, 51)
        Me.grpReset.Name = "grpReset"
        Me.grpReset.Size = New System.Drawing.Size(465, 227)
        Me.grpReset.TabIndex = 54
        Me.grpReset.TabStop = False
        Me.grpReset.Text = "g9"
        '
        'lblAbilitaReset
        '
        Me.lblAbilitaReset.AutoSize = True
        Me.lblAbilitaReset.Location = New System.Drawing.Point(94, 23)
        Me.lblAbilitaReset.Name = "lblAbilitaReset"
        Me.lblAbilitaReset.Size = New System.Drawing.Size(73, 13)
        Me.lblAbilitaReset.TabIndex = 79
        Me.lblAbilitaReset.Text = "lblAbilitaReset"
        '
        'pnlContatori
        '
        Me.pnlContatori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContatori.Controls.Add(Me.grpResetValori)
        Me.pnlContatori.Controls.Add(Me.grpResetRicariche)
        Me.pnlContatori.Controls.Add(Me.grpResetBattute)
        Me.pnlContatori.Location = New System.Drawing.Point(3, 48)
        Me.pnlContatori.Name = "pnlContatori"
        Me.pnlContatori.Size = New System.Drawing.Size(461, 173)
        Me.pnlContatori.TabIndex = 47
        Me.pnlContatori.Visible = False
        '
        'grpResetValori
        '
        Me.grpResetValori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResetValori.Controls.Add(Me.lblResetLog)
        Me.grpResetValori.Controls.Add(Me.tglLog)
        Me.grpResetValori.Controls.Add(Me.lblResetCredito)
        Me.grpResetValori.Controls.Add(Me.tglCredito)
        Me.grpResetValori.Controls.Add(Me.lblResetCodiceGestore)
        Me.grpResetValori.Controls.Add(Me.tglCodiceGestore)
        Me.grpResetValori.Location = New System.Drawing.Point(4, 87)
        Me.grpResetValori.Name = "grpResetValori"
        Me.grpResetValori.Size = New System.Drawing.Size(447, 80)
        Me.grpResetValori.TabIndex = 54
        Me.grpResetValori.TabStop = False
        Me.grpResetValori.Text = "g10"
        '
        'lblResetLog
        '
        Me.lblResetLog.AutoSize = True
        Me.lblResetLog.Location = New System.Drawing.Point(318, 24)
        Me.lblResetLog.Name = "lblResetLog"
        Me.lblResetLog.Size = New System.Drawing.Size(63, 13)
        Me.lblResetLog.TabIndex = 89
        Me.lblResetLog.Text = "lblResetLog"
        Me.lblResetLog.Visible = False
        '
        'lblResetCredito
        '
        Me.lblResetCredito.AutoSize = True
        Me.lblResetCredito.Location = New System.Drawing.Point(93, 53)
        Me.lblResetCredito.Name = "lblResetCredito"
        Me.lblResetCredito.Size = New System.Drawing.Size(78, 13)
        Me.lblResetCredito.TabIndex = 87
        Me.lblResetCredito.Text = "lblResetCredito"
        '
        'lblResetCodiceGestore
        '
        Me.lblResetCodiceGestore.AutoSize = True
        Me.lblResetCodiceGestore.Location = New System.Drawing.Point(93, 24)
        Me.lblResetCodiceGestore.Name = "lblResetCodiceGestore"
        Me.lblResetCodiceGestore.Size = New System.Drawing.Size(115, 13)
        Me.lblResetCodiceGestore.TabIndex = 85
        Me.lblResetCodiceGestore.Text = "lblResetCodiceGestore"
        '
        'grpResetRicariche
        '
        Me.grpResetRicariche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResetRicariche.Controls.Add(Me.lblResetRicaricheUltimoAudit)
        Me.grpResetRicariche.Controls.Add(Me.tglResetRicaricheUltimoAudit)
        Me.grpResetRicariche.Controls.Add(Me.lblResetStoricoRicariche)
        Me.grpResetRicariche.Controls.Add(Me.tglResetRicaricheStorico)
        Me.grpResetRicariche.Location = New System.Drawing.Point(229, 3)
        Me.grpResetRicariche.Name = "grpResetRicariche"
        Me.grpResetRicariche.Size = New System.Drawing.Size(222, 81)
        Me.grpResetRicariche.TabIndex = 53
        Me.grpResetRicariche.TabStop = False
        Me.grpResetRicariche.Text = "g11"
        '
        'lblResetRicaricheUltimoAudit
        '
        Me.lblResetRicaricheUltimoAudit.AutoSize = True
        Me.lblResetRicaricheUltimoAudit.Location = New System.Drawing.Point(93, 52)
        Me.lblResetRicaricheUltimoAudit.Name = "lblResetRicaricheUltimoAudit"
        Me.lblResetRicaricheUltimoAudit.Size = New System.Drawing.Size(143, 13)
        Me.lblResetRicaricheUltimoAudit.TabIndex = 87
        Me.lblResetRicaricheUltimoAudit.Text = "lblResetRicaricheUltimoAudit"
        '
        'lblResetStoricoRicariche
        '
        Me.lblResetStoricoRicariche.AutoSize = True
        Me.lblResetStoricoRicariche.Location = New System.Drawing.Point(93, 23)
        Me.lblResetStoricoRicariche.Name = "lblResetStoricoRicariche"
        Me.lblResetStoricoRicariche.Size = New System.Drawing.Size(123, 13)
        Me.lblResetStoricoRicariche.TabIndex = 85
        Me.lblResetStoricoRicariche.Text = "lblResetStoricoRicariche"
        '
        'grpResetBattute
        '
        Me.grpResetBattute.Controls.Add(Me.lblResetBattuteUltimoAudit)
        Me.grpResetBattute.Controls.Add(Me.tglResetBattuteUltimoAudit)
        Me.grpResetBattute.Controls.Add(Me.lblResetStoricoBattute)
        Me.grpResetBattute.Controls.Add(Me.tglResetBattuteStorico)
        Me.grpResetBattute.Location = New System.Drawing.Point(4, 3)
        Me.grpResetBattute.Name = "grpResetBattute"
        Me.grpResetBattute.Size = New System.Drawing.Size(222, 81)
        Me.grpResetBattute.TabIndex = 52
        Me.grpResetBattute.TabStop = False
        Me.grpResetBattute.Text = "g12"
        '
        'lblResetBattuteUltimoAudit
        '
        Me.lblResetBattuteUltimoAudit.AutoSize = True
        Me.lblResetBattuteUltimoAudit.Location = New System.Drawing.Point(93, 53)
        Me.lblResetBattuteUltimoAudit.Name = "lblResetBattuteUltimoAudit"
        Me.lblResetBattuteUltimoAudit.Size = New System.Drawing.Size(132, 13)
        Me.lblResetBattuteUltimoAudit.TabIndex = 83
        Me.lblResetBattuteUltimoAudit.Text = "lblResetBattuteUltimoAudit"
        '
        'lblResetStoricoBattute
        '
        Me.lblResetStoricoBattute.AutoSize = True
        Me.lblResetStoricoBattute.Location = New System.Drawing.Point(93, 24)
        Me.lblResetStoricoBattute.Name = "lblResetStoricoBattute"
        Me.lblResetStoricoBattute.Size = New System.Drawing.Size(112, 13)
        Me.lblResetStoricoBattute.TabIndex = 81
        Me.lblResetStoricoBattute.Text = "lblResetStoricoBattute"
        '
        'pnlParametri
        '
        Me.pnlParametri.Controls.Add(Me.pnlValoriEconomici)
        Me.pnlParametri.Controls.Add(Me.pnlSottoscorta)
        Me.pnlParametri.Controls.Add(Me.lblUsaValori)
        Me.pnlParametri.Controls.Add(Me.tglUsaValori)
        Me.pnlParametri.Controls.Add(Me.lblAbilitaSottoscorta)
        Me.pnlParametri.Controls.Add(Me.tglAbilitaSottoscorta)
        Me.pnlParametri.Controls.Add(Me.lblConteggio)
        Me.pnlParametri.Controls.Add(Me.tglConteggio)
        Me.pnlParametri.Controls.Add(Me.lblsecondi)
        Me.pnlParametri.Controls.Add(Me.lblAntibump)
        Me.pnlParametri.Controls.Add(Me.txtAntiBump)
        Me.pnlParametri.Location = New System.Drawing.Point(0, 183)
        Me.pnlParametri.Name = "pnlParametri"
        Me.pnlParametri.Size = New System.Drawing.Size(324, 127)
        Me.pnlParametri.TabIndex = 85
        '
        'pnlValoriEconomici
        '
        Me.pnlValoriEconomici.Controls.Add(Me.lblSimboloValuta)
        Me.pnlValoriEconomici.Controls.Add(Me.lblImportoConsumazione)
        Me.pnlValoriEconomici.Controls.Add(Me.txtImportoConsumazione)
        Me.pnlValoriEconomici.Location = New System.Drawing.Point(200, 26)
        Me.pnlValoriEconomici.Name = "pnlValoriEconomici"
        Me.pnlValoriEconomici.Size = New System.Drawing.Size(119, 40)
        Me.pnlValoriEconomici.TabIndex = 98
        Me.pnlValoriEconomici.Visible = False
        '
        'lblSimboloValuta
        '
        Me.lblSimboloValuta.AutoSize = True
        Me.lblSimboloValuta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimboloValuta.Location = New System.Drawing.Point(91, 20)
        Me.lblSimboloValuta.Name = "lblSimboloValuta"
        Me.lblSimboloValuta.Size = New System.Drawing.Size(14, 13)
        Me.lblSimboloValuta.TabIndex = 37
        Me.lblSimboloValuta.Text = "€"
        '
        'lblImportoConsumazione
        '
        Me.lblImportoConsumazione.AutoSize = True
        Me.lblImportoConsumazione.Location = New System.Drawing.Point(0, 1)
        Me.lblImportoConsumazione.Name = "lblImportoConsumazione"
        Me.lblImportoConsumazione.Size = New System.Drawing.Size(113, 13)
        Me.lblImportoConsumazione.TabIndex = 36
        Me.lblImportoConsumazione.Text = "Importo consumazione"
        '
        'txtImportoConsumazione
        '
        Me.txtImportoConsumazione.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtImportoConsumazione.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Insert
        Me.txtImportoConsumazione.Location = New System.Drawing.Point(40, 17)
        Me.txtImportoConsumazione.Mask = "00.00"
        Me.txtImportoConsumazione.Name = "txtImportoConsumazione"
        Me.txtImportoConsumazione.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.txtImportoConsumazione.Size = New System.Drawing.Size(45, 20)
        Me.txtImportoConsumazione.TabIndex = 35
        Me.txtImportoConsumazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtImportoConsumazione.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'pnlSottoscorta
        '
        Me.pnlSottoscorta.Controls.Add(Me.txtSottoscorta)
        Me.pnlSottoscorta.Location = New System.Drawing.Point(227, 69)
        Me.pnlSottoscorta.Name = "pnlSottoscorta"
        Me.pnlSottoscorta.Size = New System.Drawing.Size(67, 27)
        Me.pnlSottoscorta.TabIndex = 97
        Me.pnlSottoscorta.Visible = False
        '
        'txtSottoscorta
        '
        Me.txtSottoscorta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSottoscorta.Location = New System.Drawing.Point(16, 3)
        Me.txtSottoscorta.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.txtSottoscorta.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSottoscorta.Name = "txtSottoscorta"
        Me.txtSottoscorta.Size = New System.Drawing.Size(41, 20)
        Me.txtSottoscorta.TabIndex = 33
        Me.txtSottoscorta.ThousandsSeparator = True
        Me.txtSottoscorta.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblUsaValori
        '
        Me.lblUsaValori.AutoSize = True
        Me.lblUsaValori.Location = New System.Drawing.Point(102, 46)
        Me.lblUsaValori.Name = "lblUsaValori"
        Me.lblUsaValori.Size = New System.Drawing.Size(62, 13)
        Me.lblUsaValori.TabIndex = 96
        Me.lblUsaValori.Text = "lblUsaValori"
        '
        'lblAbilitaSottoscorta
        '
        Me.lblAbilitaSottoscorta.AutoSize = True
        Me.lblAbilitaSottoscorta.Location = New System.Drawing.Point(102, 75)
        Me.lblAbilitaSottoscorta.Name = "lblAbilitaSottoscorta"
        Me.lblAbilitaSottoscorta.Size = New System.Drawing.Size(99, 13)
        Me.lblAbilitaSottoscorta.TabIndex = 94
        Me.lblAbilitaSottoscorta.Text = "lblAbilitaSottoscorta"
        '
        'lblConteggio
        '
        Me.lblConteggio.AutoSize = True
        Me.lblConteggio.Location = New System.Drawing.Point(102, 105)
        Me.lblConteggio.Name = "lblConteggio"
        Me.lblConteggio.Size = New System.Drawing.Size(65, 13)
        Me.lblConteggio.TabIndex = 92
        Me.lblConteggio.Text = "lblConteggio"
        '
        'lblsecondi
        '
        Me.lblsecondi.AutoSize = True
        Me.lblsecondi.Location = New System.Drawing.Point(287, 6)
        Me.lblsecondi.Name = "lblsecondi"
        Me.lblsecondi.Size = New System.Drawing.Size(33, 13)
        Me.lblsecondi.TabIndex = 81
        Me.lblsecondi.Text = "(sec.)"
        '
        'lblAntibump
        '
        Me.lblAntibump.AutoSize = True
        Me.lblAntibump.Location = New System.Drawing.Point(13, 7)
        Me.lblAntibump.Name = "lblAntibump"
        Me.lblAntibump.Size = New System.Drawing.Size(61, 13)
        Me.lblAntibump.TabIndex = 80
        Me.lblAntibump.Text = "lblAntibump"
        '
        'txtAntiBump
        '
        Me.txtAntiBump.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAntiBump.Location = New System.Drawing.Point(244, 5)
        Me.txtAntiBump.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.txtAntiBump.Name = "txtAntiBump"
        Me.txtAntiBump.Size = New System.Drawing.Size(41, 20)
        Me.txtAntiBump.TabIndex = 79
        '
        'lblCodice
        '
        Me.lblCodice.AutoSize = True
        Me.lblCodice.Location = New System.Drawing.Point(3, 53)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(50, 13)
        Me.lblCodice.TabIndex = 59
        Me.lblCodice.Text = "lblCodice"
        '
        'txtCodice
        '
        Me.txtCodice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodice.Location = New System.Drawing.Point(212, 51)
        Me.txtCodice.Maximum = New Decimal(New Integer() {16500000, 0, 0, 0})
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(73, 20)
        Me.txtCodice.TabIndex = 60
        '
        'lblDeconto
        '
        Me.lblDeconto.AutoSize = True
        Me.lblDeconto.Location = New System.Drawing.Point(90, 75)
        Me.lblDeconto.Name = "lblDeconto"
        Me.lblDeconto.Size = New System.Drawing.Size(58, 13)
        Me.lblDeconto.TabIndex = 69
        Me.lblDeconto.Text = "lblDeconto"
        '
        'lblSegnalePompa
        '
        Me.lblSegnalePompa.AutoSize = True
        Me.lblSegnalePompa.Location = New System.Drawing.Point(90, 159)
        Me.lblSegnalePompa.Name = "lblSegnalePompa"
        Me.lblSegnalePompa.Size = New System.Drawing.Size(89, 13)
        Me.lblSegnalePompa.TabIndex = 96
        Me.lblSegnalePompa.Text = "lblSegnalePompa"
        '
        'lblPompa
        '
        Me.lblPompa.AutoSize = True
        Me.lblPompa.Location = New System.Drawing.Point(90, 132)
        Me.lblPompa.Name = "lblPompa"
        Me.lblPompa.Size = New System.Drawing.Size(50, 13)
        Me.lblPompa.TabIndex = 94
        Me.lblPompa.Text = "lblPompa"
        '
        'lblTasto
        '
        Me.lblTasto.AutoSize = True
        Me.lblTasto.Location = New System.Drawing.Point(90, 104)
        Me.lblTasto.Name = "lblTasto"
        Me.lblTasto.Size = New System.Drawing.Size(44, 13)
        Me.lblTasto.TabIndex = 92
        Me.lblTasto.Text = "lblTasto"
        '
        'tglSegnalePompa
        '
        Me.tglSegnalePompa.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglSegnalePompa.ActiveText = "OFF"
        Me.tglSegnalePompa.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglSegnalePompa.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglSegnalePompa.InActiveText = "ON"
        Me.tglSegnalePompa.Location = New System.Drawing.Point(3, 154)
        Me.tglSegnalePompa.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglSegnalePompa.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglSegnalePompa.Name = "tglSegnalePompa"
        Me.tglSegnalePompa.Size = New System.Drawing.Size(75, 23)
        Me.tglSegnalePompa.SliderColor = System.Drawing.Color.Black
        Me.tglSegnalePompa.SlidingAngle = 8
        Me.tglSegnalePompa.TabIndex = 95
        Me.tglSegnalePompa.TextColor = System.Drawing.Color.White
        Me.tglSegnalePompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglSegnalePompa.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglPompa
        '
        Me.tglPompa.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglPompa.ActiveText = "OFF"
        Me.tglPompa.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglPompa.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglPompa.InActiveText = "ON"
        Me.tglPompa.Location = New System.Drawing.Point(3, 127)
        Me.tglPompa.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglPompa.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglPompa.Name = "tglPompa"
        Me.tglPompa.Size = New System.Drawing.Size(75, 23)
        Me.tglPompa.SliderColor = System.Drawing.Color.Black
        Me.tglPompa.SlidingAngle = 8
        Me.tglPompa.TabIndex = 93
        Me.tglPompa.TextColor = System.Drawing.Color.White
        Me.tglPompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglPompa.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglTasto
        '
        Me.tglTasto.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglTasto.ActiveText = "OFF"
        Me.tglTasto.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglTasto.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglTasto.InActiveText = "ON"
        Me.tglTasto.Location = New System.Drawing.Point(3, 99)
        Me.tglTasto.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglTasto.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglTasto.Name = "tglTasto"
        Me.tglTasto.Size = New System.Drawing.Size(75, 23)
        Me.tglTasto.SliderColor = System.Drawing.Color.Black
        Me.tglTasto.SlidingAngle = 8
        Me.tglTasto.TabIndex = 91
        Me.tglTasto.TextColor = System.Drawing.Color.White
        Me.tglTasto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglTasto.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglUsaValori
        '
        Me.tglUsaValori.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglUsaValori.ActiveText = "OFF"
        Me.tglUsaValori.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglUsaValori.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglUsaValori.InActiveText = "ON"
        Me.tglUsaValori.Location = New System.Drawing.Point(15, 41)
        Me.tglUsaValori.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglUsaValori.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglUsaValori.Name = "tglUsaValori"
        Me.tglUsaValori.Size = New System.Drawing.Size(75, 23)
        Me.tglUsaValori.SliderColor = System.Drawing.Color.Black
        Me.tglUsaValori.SlidingAngle = 8
        Me.tglUsaValori.TabIndex = 95
        Me.tglUsaValori.TextColor = System.Drawing.Color.White
        Me.tglUsaValori.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglUsaValori.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglAbilitaSottoscorta
        '
        Me.tglAbilitaSottoscorta.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglAbilitaSottoscorta.ActiveText = "OFF"
        Me.tglAbilitaSottoscorta.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglAbilitaSottoscorta.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglAbilitaSottoscorta.InActiveText = "ON"
        Me.tglAbilitaSottoscorta.Location = New System.Drawing.Point(15, 70)
        Me.tglAbilitaSottoscorta.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglAbilitaSottoscorta.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglAbilitaSottoscorta.Name = "tglAbilitaSottoscorta"
        Me.tglAbilitaSottoscorta.Size = New System.Drawing.Size(75, 23)
        Me.tglAbilitaSottoscorta.SliderColor = System.Drawing.Color.Black
        Me.tglAbilitaSottoscorta.SlidingAngle = 8
        Me.tglAbilitaSottoscorta.TabIndex = 93
        Me.tglAbilitaSottoscorta.TextColor = System.Drawing.Color.White
        Me.tglAbilitaSottoscorta.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglAbilitaSottoscorta.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglConteggio
        '
        Me.tglConteggio.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglConteggio.ActiveText = "OFF"
        Me.tglConteggio.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglConteggio.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglConteggio.InActiveText = "ON"
        Me.tglConteggio.Location = New System.Drawing.Point(15, 100)
        Me.tglConteggio.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglConteggio.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglConteggio.Name = "tglConteggio"
        Me.tglConteggio.Size = New System.Drawing.Size(75, 23)
        Me.tglConteggio.SliderColor = System.Drawing.Color.Black
        Me.tglConteggio.SlidingAngle = 8
        Me.tglConteggio.TabIndex = 91
        Me.tglConteggio.TextColor = System.Drawing.Color.White
        Me.tglConteggio.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglConteggio.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglDeconto
        '
        Me.tglDeconto.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglDeconto.ActiveText = "OFF"
        Me.tglDeconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglDeconto.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglDeconto.InActiveText = "ON"
        Me.tglDeconto.Location = New System.Drawing.Point(3, 70)
        Me.tglDeconto.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglDeconto.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglDeconto.Name = "tglDeconto"
        Me.tglDeconto.Size = New System.Drawing.Size(75, 23)
        Me.tglDeconto.SliderColor = System.Drawing.Color.Black
        Me.tglDeconto.SlidingAngle = 8
        Me.tglDeconto.TabIndex = 68
        Me.tglDeconto.TextColor = System.Drawing.Color.White
        Me.tglDeconto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglDeconto.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglAbilitaReset
        '
        Me.tglAbilitaReset.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglAbilitaReset.ActiveText = "OFF"
        Me.tglAbilitaReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglAbilitaReset.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglAbilitaReset.InActiveText = "ON"
        Me.tglAbilitaReset.Location = New System.Drawing.Point(7, 18)
        Me.tglAbilitaReset.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglAbilitaReset.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglAbilitaReset.Name = "tglAbilitaReset"
        Me.tglAbilitaReset.Size = New System.Drawing.Size(75, 23)
        Me.tglAbilitaReset.SliderColor = System.Drawing.Color.Black
        Me.tglAbilitaReset.SlidingAngle = 8
        Me.tglAbilitaReset.TabIndex = 78
        Me.tglAbilitaReset.TextColor = System.Drawing.Color.White
        Me.tglAbilitaReset.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglAbilitaReset.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglLog
        '
        Me.tglLog.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglLog.ActiveText = "OFF"
        Me.tglLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglLog.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglLog.InActiveText = "ON"
        Me.tglLog.Location = New System.Drawing.Point(231, 19)
        Me.tglLog.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglLog.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglLog.Name = "tglLog"
        Me.tglLog.Size = New System.Drawing.Size(75, 23)
        Me.tglLog.SliderColor = System.Drawing.Color.Black
        Me.tglLog.SlidingAngle = 8
        Me.tglLog.TabIndex = 88
        Me.tglLog.TextColor = System.Drawing.Color.White
        Me.tglLog.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglLog.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        Me.tglLog.Visible = False
        '
        'tglCredito
        '
        Me.tglCredito.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglCredito.ActiveText = "OFF"
        Me.tglCredito.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglCredito.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglCredito.InActiveText = "ON"
        Me.tglCredito.Location = New System.Drawing.Point(6, 48)
        Me.tglCredito.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglCredito.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglCredito.Name = "tglCredito"
        Me.tglCredito.Size = New System.Drawing.Size(75, 23)
        Me.tglCredito.SliderColor = System.Drawing.Color.Black
        Me.tglCredito.SlidingAngle = 8
        Me.tglCredito.TabIndex = 86
        Me.tglCredito.TextColor = System.Drawing.Color.White
        Me.tglCredito.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglCredito.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglCodiceGestore
        '
        Me.tglCodiceGestore.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglCodiceGestore.ActiveText = "OFF"
        Me.tglCodiceGestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglCodiceGestore.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglCodiceGestore.InActiveText = "ON"
        Me.tglCodiceGestore.Location = New System.Drawing.Point(6, 19)
        Me.tglCodiceGestore.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglCodiceGestore.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglCodiceGestore.Name = "tglCodiceGestore"
        Me.tglCodiceGestore.Size = New System.Drawing.Size(75, 23)
        Me.tglCodiceGestore.SliderColor = System.Drawing.Color.Black
        Me.tglCodiceGestore.SlidingAngle = 8
        Me.tglCodiceGestore.TabIndex = 84
        Me.tglCodiceGestore.TextColor = System.Drawing.Color.White
        Me.tglCodiceGestore.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglCodiceGestore.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglResetRicaricheUltimoAudit
        '
        Me.tglResetRicaricheUltimoAudit.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetRicaricheUltimoAudit.ActiveText = "OFF"
        Me.tglResetRicaricheUltimoAudit.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglResetRicaricheUltimoAudit.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetRicaricheUltimoAudit.InActiveText = "ON"
        Me.tglResetRicaricheUltimoAudit.Location = New System.Drawing.Point(6, 47)
        Me.tglResetRicaricheUltimoAudit.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglResetRicaricheUltimoAudit.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglResetRicaricheUltimoAudit.Name = "tglResetRicaricheUltimoAudit"
        Me.tglResetRicaricheUltimoAudit.Size = New System.Drawing.Size(75, 23)
        Me.tglResetRicaricheUltimoAudit.SliderColor = System.Drawing.Color.Black
        Me.tglResetRicaricheUltimoAudit.SlidingAngle = 8
        Me.tglResetRicaricheUltimoAudit.TabIndex = 86
        Me.tglResetRicaricheUltimoAudit.TextColor = System.Drawing.Color.White
        Me.tglResetRicaricheUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglResetRicaricheUltimoAudit.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglResetRicaricheStorico
        '
        Me.tglResetRicaricheStorico.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetRicaricheStorico.ActiveText = "OFF"
        Me.tglResetRicaricheStorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglResetRicaricheStorico.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetRicaricheStorico.InActiveText = "ON"
        Me.tglResetRicaricheStorico.Location = New System.Drawing.Point(6, 18)
        Me.tglResetRicaricheStorico.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglResetRicaricheStorico.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglResetRicaricheStorico.Name = "tglResetRicaricheStorico"
        Me.tglResetRicaricheStorico.Size = New System.Drawing.Size(75, 23)
        Me.tglResetRicaricheStorico.SliderColor = System.Drawing.Color.Black
        Me.tglResetRicaricheStorico.SlidingAngle = 8
        Me.tglResetRicaricheStorico.TabIndex = 84
        Me.tglResetRicaricheStorico.TextColor = System.Drawing.Color.White
        Me.tglResetRicaricheStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglResetRicaricheStorico.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglResetBattuteUltimoAudit
        '
        Me.tglResetBattuteUltimoAudit.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetBattuteUltimoAudit.ActiveText = "OFF"
        Me.tglResetBattuteUltimoAudit.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglResetBattuteUltimoAudit.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetBattuteUltimoAudit.InActiveText = "ON"
        Me.tglResetBattuteUltimoAudit.Location = New System.Drawing.Point(6, 48)
        Me.tglResetBattuteUltimoAudit.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglResetBattuteUltimoAudit.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglResetBattuteUltimoAudit.Name = "tglResetBattuteUltimoAudit"
        Me.tglResetBattuteUltimoAudit.Size = New System.Drawing.Size(75, 23)
        Me.tglResetBattuteUltimoAudit.SliderColor = System.Drawing.Color.Black
        Me.tglResetBattuteUltimoAudit.SlidingAngle = 8
        Me.tglResetBattuteUltimoAudit.TabIndex = 82
        Me.tglResetBattuteUltimoAudit.TextColor = System.Drawing.Color.White
        Me.tglResetBattuteUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglResetBattuteUltimoAudit.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'tglResetBattuteStorico
        '
        Me.tglResetBattuteStorico.ActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetBattuteStorico.ActiveText = "OFF"
        Me.tglResetBattuteStorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.tglResetBattuteStorico.InActiveColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.tglResetBattuteStorico.InActiveText = "ON"
        Me.tglResetBattuteStorico.Location = New System.Drawing.Point(6, 19)
        Me.tglResetBattuteStorico.MaximumSize = New System.Drawing.Size(119, 32)
        Me.tglResetBattuteStorico.MinimumSize = New System.Drawing.Size(75, 23)
        Me.tglResetBattuteStorico.Name = "tglResetBattuteStorico"
        Me.tglResetBattuteStorico.Size = New System.Drawing.Size(75, 23)
        Me.tglResetBattuteStorico.SliderColor = System.Drawing.Color.Black
        Me.tglResetBattuteStorico.SlidingAngle = 8
        Me.tglResetBattuteStorico.TabIndex = 80
        Me.tglResetBattuteStorico.TextColor = System.Drawing.Color.White
        Me.tglResetBattuteStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
        Me.tglResetBattuteStorico.ToggleStyle = ToggleButton_control.ToggleButton.ToggleButtonStyle.ACTIVE
        '
        'bi_setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSegnalePompa)
        Me.Controls.Add(Me.tglSegnalePompa)
        Me.Controls.Add(Me.lblPompa)
        Me.Controls.Add(Me.tglPompa)
        Me.Controls.Add(Me.lblTasto)
        Me.Controls.Add(Me.tglTasto)
        Me.Controls.Add(Me.pnlParametri)
        Me.Controls.Add(Me.lblDeconto)
        Me.Controls.Add(Me.tglDeconto)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.lblCodice)
        Me.Controls.Add(Me.grpReset)
        Me.Controls.Add(Me.grpConfigurazione)
        Me.Name = "bi_setup"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.grpConfigurazione.ResumeLayout(False)
        Me.grpConfigurazione.PerformLayout()
        Me.grpReset.ResumeLayout(False)
        Me.grpReset.PerformLayout()
        Me.pnlContatori.ResumeLayout(False)
        Me.grpResetValori.ResumeLayout(False)
        Me.grpResetValori.PerformLayout()
        Me.grpResetRicariche.ResumeLayout(False)
        Me.grpResetRicariche.PerformLayout()
        Me.grpResetBattute.ResumeLayout(False)
        Me.grpResetBattute.PerformLayout()
        Me.pnlParametri.ResumeLayout(False)
        Me.pnlParametri.PerformLayout()
        Me.pnlValoriEconomici.ResumeLayout(False)
        Me.pnlValoriEconomici.PerformLayout()
        Me.pnlSottoscorta.ResumeLayout(False)
        CType(Me.txtSottoscorta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntiBump, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCodice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents grpConfigurazione As System.Windows.Forms.GroupBox
    Private WithEvents btnAnnullaProfilo As System.Windows.Forms.Button
    Private WithEvents btnConfermaProfilo As System.Windows.Forms.Button
    Private WithEvents txtNomeProfilo As System.Windows.Forms.TextBox
    Private WithEvents lblDescrizioneProfilo As System.Windows.Forms.Label
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdElimina As System.Windows.Forms.Button
    Friend WithEvents cmdAggiungi As System.Windows.Forms.Button
    Private WithEvents grpReset As System.Windows.Forms.GroupBox
    Private WithEvents pnlContatori As System.Windows.Forms.Panel
    Private WithEvents grpResetValori As System.Windows.Forms.GroupBox
    Private WithEvents grpResetRicariche As System.Windows.Forms.GroupBox
    Private WithEvents grpResetBattute As System.Windows.Forms.GroupBox
    Friend WithEvents lblCodice As System.Windows.Forms.Label
    Friend WithEvents txtCodice As System.Windows.Forms.NumericUpDown
    Friend WithEvents tglDeconto As ToggleButton_control.ToggleButton
    Friend WithEvents lblDeconto As System.Windows.Forms.Label
    Friend WithEvents lblAbilitaReset As System.Windows.Forms.Label
    Friend WithEvents tglAbilitaReset As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetBattuteUltimoAudit As System.Windows.Forms.Label
    Friend WithEvents tglResetBattuteUltimoAudit As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetStoricoBattute As System.Windows.Forms.Label
    Friend WithEvents tglResetBattuteStorico As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetRicaricheUltimoAudit As System.Windows.Forms.Label
    Friend WithEvents tglResetRicaricheUltimoAudit As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetStoricoRicariche As System.Windows.Forms.Label
    Friend WithEvents tglResetRicaricheStorico As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetCredito As System.Windows.Forms.Label
    Friend WithEvents tglCredito As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetCodiceGestore As System.Windows.Forms.Label
    Friend WithEvents tglCodiceGestore As ToggleButton_control.ToggleButton
    Friend WithEvents lblResetLog As System.Windows.Forms.Label
    Friend WithEvents tglLog As ToggleButton_control.ToggleButton
    Friend WithEvents pnlParametri As System.Windows.Forms.Panel
    Friend WithEvents lblsecondi As System.Windows.Forms.Label
    Friend WithEvents lblAntibump As System.Windows.Forms.Label
    Friend WithEvents txtAntiBump As System.Windows.Forms.NumericUpDown
    Private WithEvents pnlValoriEconomici As System.Windows.Forms.Panel
    Private WithEvents lblSimboloValuta As System.Windows.Forms.Label
    Private WithEvents lblImportoConsumazione As System.Windows.Forms.Label
    Private WithEvents txtImportoConsumazione As System.Windows.Forms.MaskedTextBox
    Private WithEvents pnlSottoscorta As System.Windows.Forms.Panel
    Private WithEvents txtSottoscorta As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUsaValori As System.Windows.Forms.Label
    Friend WithEvents tglUsaValori As ToggleButton_control.ToggleButton
    Friend WithEvents lblAbilitaSottoscorta As System.Windows.Forms.Label
    Friend WithEvents tglAbilitaSottoscorta As ToggleButton_control.ToggleButton
    Friend WithEvents lblConteggio As System.Windows.Forms.Label
    Friend WithEvents tglConteggio As ToggleButton_control.ToggleButton
    Friend WithEvents lblSegnalePompa As System.Windows.Forms.Label
    Friend WithEvents tglSegnalePompa As ToggleButton_control.ToggleButton
    Friend WithEvents lblPompa As System.Windows.Forms.Label
    Friend WithEvents tglPompa As ToggleButton_control.ToggleButton
    Friend WithEvents lblTasto As System.Windows.Forms.Label
    Friend WithEvents tglTasto As ToggleButton_control.ToggleButton

End Class
