Partial Class Js
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'Editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlProfili = New System.Windows.Forms.Panel()
        Me.cmdKeyManager = New System.Windows.Forms.Button()
        Me.lblNomeGestore = New System.Windows.Forms.Label()
        Me.txtNomeGestore = New System.Windows.Forms.TextBox()
        Me.lblDescrizioneDA = New System.Windows.Forms.Label()
        Me.txtDescrizioneDA = New System.Windows.Forms.TextBox()
        Me.lblMonetaBase = New System.Windows.Forms.Label()
        Me.txtJsMonetaBase = New System.Windows.Forms.TextBox()
        Me.cmdNuovo = New System.Windows.Forms.Button()
        Me.pnlName = New System.Windows.Forms.Panel()
        Me.lblFileNameTitle = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cmdSaveas = New System.Windows.Forms.Button()
        Me.cmdMostraDatiDebug = New System.Windows.Forms.Button()
        Me.cmdLeggiInfo = New System.Windows.Forms.Button()
        Me.cmdAggiornaFw = New System.Windows.Forms.Button()
        Me.lblNewFwInfo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblHwFwVersionHead = New System.Windows.Forms.Label()
        Me.txtHwFwHead = New System.Windows.Forms.TextBox()
        Me.lblSerialeHead = New System.Windows.Forms.Label()
        Me.txtSerialeHead = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.cmdSalva = New System.Windows.Forms.Button()
        Me.cmdAccediJs = New System.Windows.Forms.Button()
        Me.imgUser = New System.Windows.Forms.PictureBox()
        Me.cmdCambiaGestore = New System.Windows.Forms.Button()
        Me.cmdLeggiConfigurazione = New System.Windows.Forms.Button()
        Me.grpParametriApp = New System.Windows.Forms.GroupBox()
        Me.lblsec2 = New System.Windows.Forms.Label()
        Me.lblTimeOutRiselezione = New System.Windows.Forms.Label()
        Me.txtTimeOutRiselezione = New System.Windows.Forms.TextBox()
        Me.lblsec1 = New System.Windows.Forms.Label()
        Me.lblTimeOutScelta = New System.Windows.Forms.Label()
        Me.txtTimeOutScelta = New System.Windows.Forms.TextBox()
        Me.lblHwFwVersion = New System.Windows.Forms.Label()
        Me.txtHwFwVersion = New System.Windows.Forms.TextBox()
        Me.lblSeriale = New System.Windows.Forms.Label()
        Me.txtSeriale = New System.Windows.Forms.TextBox()
        Me.grpEva = New System.Windows.Forms.GroupBox()
        Me.chkDisableEVABT = New System.Windows.Forms.CheckBox()
        Me.grpIrda = New System.Windows.Forms.GroupBox()
        Me.lblIrDaPassword = New System.Windows.Forms.Label()
        Me.txtJsIrdaPassword = New System.Windows.Forms.TextBox()
        Me.lblIrdaSecurity = New System.Windows.Forms.Label()
        Me.txtJsIrdaSecurity = New System.Windows.Forms.TextBox()
        Me.chkDisableIrDa = New System.Windows.Forms.CheckBox()
        Me.grpCashless = New System.Windows.Forms.GroupBox()
        Me.chkAbilitaCashSoloBorsellinoElettronico = New System.Windows.Forms.CheckBox()
        Me.cmbGruppoBT = New System.Windows.Forms.ComboBox()
        Me.chkEnableBTUser = New System.Windows.Forms.CheckBox()
        Me.cmbGruppoBattesimoChiavi = New System.Windows.Forms.ComboBox()
        Me.chkAbilitaCreazioneChiaviUtente = New System.Windows.Forms.CheckBox()
        Me.lblJsMaxTagValue = New System.Windows.Forms.Label()
        Me.txtMaxValueTag = New System.Windows.Forms.TextBox()
        Me.lblJsNdecimali = New System.Windows.Forms.Label()
        Me.txtJsNDecimali = New System.Windows.Forms.TextBox()
        Me.grpPrezzi = New System.Windows.Forms.GroupBox()
        Me.chkJsVisualizzaPrezzi = New System.Windows.Forms.CheckBox()
        Me.cmdModificaFasce = New System.Windows.Forms.Button()
        Me.lblJsNFasce = New System.Windows.Forms.Label()
        Me.txtNFasce = New System.Windows.Forms.TextBox()
        Me.lblJsGruppo = New System.Windows.Forms.Label()
        Me.txtJsGruppo = New System.Windows.Forms.TextBox()
        Me.grpjsSistema = New System.Windows.Forms.GroupBox()
        Me.chkAbilitaValidatore = New System.Windows.Forms.CheckBox()
        Me.chkJsDisableSound = New System.Windows.Forms.CheckBox()
        Me.chkJsDisableChange = New System.Windows.Forms.CheckBox()
        Me.cmbJsProtocollo = New System.Windows.Forms.ComboBox()
        Me.lblJsProtocollo = New System.Windows.Forms.Label()
        Me.lblJsCodice = New System.Windows.Forms.Label()
        Me.txtJsCodice = New System.Windows.Forms.TextBox()
        Me.pctUsb = New System.Windows.Forms.PictureBox()
        Me.pnlAlertProgramming = New System.Windows.Forms.Panel()
        Me.pgbInprogrammazione = New System.Windows.Forms.ProgressBar()
        Me.lblInProgrammazione = New System.Windows.Forms.Label()
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.toolTipSalva = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipApri = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipUtenteJs = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipSaveas = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipNuovo = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.pnlProfili.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpParametriApp.SuspendLayout()
        Me.grpEva.SuspendLayout()
        Me.grpIrda.SuspendLayout()
        Me.grpCashless.SuspendLayout()
        Me.grpPrezzi.SuspendLayout()
        Me.grpjsSistema.SuspendLayout()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAlertProgramming.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlProfili
        '
        Me.pnlProfili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProfili.Controls.Add(Me.cmdKeyManager)
        Me.pnlProfili.Controls.Add(Me.lblNomeGestore)
        Me.pnlProfili.Controls.Add(Me.txtNomeGestore)
        Me.pnlProfili.Controls.Add(Me.lblDescrizioneDA)
        Me.pnlProfili.Controls.Add(Me.txtDescrizioneDA)
        Me.pnlProfili.Controls.Add(Me.lblMonetaBase)
        Me.pnlProfili.Controls.Add(Me.txtJsMonetaBase)
        Me.pnlProfili.Controls.Add(Me.cmdNuovo)
        Me.pnlProfili.Controls.Add(Me.pnlName)
        Me.pnlProfili.Controls.Add(Me.cmdSaveas)
        Me.pnlProfili.Controls.Add(Me.cmdMostraDatiDebug)
        Me.pnlProfili.Controls.Add(Me.cmdLeggiInfo)
        Me.pnlProfili.Controls.Add(Me.cmdAggiornaFw)
        Me.pnlProfili.Controls.Add(Me.lblNewFwInfo)
        Me.pnlProfili.Controls.Add(Me.GroupBox1)
        Me.pnlProfili.Controls.Add(Me.Button1)
        Me.pnlProfili.Controls.Add(Me.cmdOpen)
        Me.pnlProfili.Controls.Add(Me.cmdSalva)
        Me.pnlProfili.Controls.Add(Me.cmdAccediJs)
        Me.pnlProfili.Controls.Add(Me.imgUser)
        Me.pnlProfili.Controls.Add(Me.cmdCambiaGestore)
        Me.pnlProfili.Controls.Add(Me.cmdLeggiConfigurazione)
        Me.pnlProfili.Controls.Add(Me.grpParametriApp)
        Me.pnlProfili.Controls.Add(Me.lblHwFwVersion)
        Me.pnlProfili.Controls.Add(Me.txtHwFwVersion)
        Me.pnlProfili.Controls.Add(Me.lblSeriale)
        Me.pnlProfili.Controls.Add(Me.txtSeriale)
        Me.pnlProfili.Controls.Add(Me.grpEva)
        Me.pnlProfili.Controls.Add(Me.grpCashless)
        Me.pnlProfili.Controls.Add(Me.lblJsNdecimali)
        Me.pnlProfili.Controls.Add(Me.txtJsNDecimali)
        Me.pnlProfili.Controls.Add(Me.grpPrezzi)
        Me.pnlProfili.Controls.Add(Me.lblJsGruppo)
        Me.pnlProfili.Controls.Add(Me.txtJsGruppo)
        Me.pnlProfili.Controls.Add(Me.grpjsSistema)
        Me.pnlProfili.Controls.Add(Me.lblJsCodice)
        Me.pnlProfili.Controls.Add(Me.txtJsCodice)
        Me.pnlProfili.Controls.Add(Me.pctUsb)
        Me.pnlProfili.Location = New System.Drawing.Point(10, 6)
        Me.pnlProfili.Margin = New System.Windows.Forms.Padding(6)
        Me.pnlProfili.Name = "pnlProfili"
        Me.pnlProfili.Size = New System.Drawing.Size(1582, 646)
        Me.pnlProfili.TabIndex = 57
        '
        'cmdKeyManager
        '
        Me.cmdKeyManager.Location = New System.Drawing.Point(1088, 287)
        Me.cmdKeyManager.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdKeyManager.Name = "cmdKeyManager"
        Me.cmdKeyManager.Size = New System.Drawing.Size(262, 44)
        Me.cmdKeyManager.TabIndex = 104
        Me.cmdKeyManager.Text = "Chiavi / Tag"
        Me.cmdKeyManager.UseVisualStyleBackColor = True
        '
        'lblNomeGestore
        '
        Me.lblNomeGestore.AutoSize = True
        Me.lblNomeGestore.Location = New System.Drawing.Point(810, 146)
        Me.lblNomeGestore.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblNomeGestore.Name = "lblNomeGestore"
        Me.lblNomeGestore.Size = New System.Drawing.Size(77, 25)
        Me.lblNomeGestore.TabIndex = 103
        Me.lblNomeGestore.Text = "Label1"
        '
        'txtNomeGestore
        '
        Me.txtNomeGestore.Location = New System.Drawing.Point(812, 177)
        Me.txtNomeGestore.Margin = New System.Windows.Forms.Padding(6)
        Me.txtNomeGestore.MaxLength = 15
        Me.txtNomeGestore.Name = "txtNomeGestore"
        Me.txtNomeGestore.ReadOnly = True
        Me.txtNomeGestore.Size = New System.Drawing.Size(260, 31)
        Me.txtNomeGestore.TabIndex = 102
        '
        'lblDescrizioneDA
        '
        Me.lblDescrizioneDA.AutoSize = True
        Me.lblDescrizioneDA.Location = New System.Drawing.Point(536, 150)
        Me.lblDescrizioneDA.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblDescrizioneDA.Name = "lblDescrizioneDA"
        Me.lblDescrizioneDA.Size = New System.Drawing.Size(77, 25)
        Me.lblDescrizioneDA.TabIndex = 101
        Me.lblDescrizioneDA.Text = "Label1"
        '
        'txtDescrizioneDA
        '
        Me.txtDescrizioneDA.Location = New System.Drawing.Point(536, 177)
        Me.txtDescrizioneDA.Margin = New System.Windows.Forms.Padding(6)
        Me.txtDescrizioneDA.MaxLength = 15
        Me.txtDescrizioneDA.Name = "txtDescrizioneDA"
        Me.txtDescrizioneDA.Size = New System.Drawing.Size(260, 31)
        Me.txtDescrizioneDA.TabIndex = 100
        '
        'lblMonetaBase
        '
        Me.lblMonetaBase.AutoSize = True
        Me.lblMonetaBase.Location = New System.Drawing.Point(988, 48)
        Me.lblMonetaBase.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMonetaBase.Name = "lblMonetaBase"
        Me.lblMonetaBase.Size = New System.Drawing.Size(155, 25)
        Me.lblMonetaBase.TabIndex = 99
        Me.lblMonetaBase.Text = "lblMonetaBase"
        '
        'txtJsMonetaBase
        '
        Me.txtJsMonetaBase.Location = New System.Drawing.Point(994, 81)
        Me.txtJsMonetaBase.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsMonetaBase.MaxLength = 1
        Me.txtJsMonetaBase.Name = "txtJsMonetaBase"
        Me.txtJsMonetaBase.Size = New System.Drawing.Size(64, 31)
        Me.txtJsMonetaBase.TabIndex = 98
        Me.txtJsMonetaBase.Text = "5"
        '
        'cmdNuovo
        '
        Me.cmdNuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNuovo.Image = My.Resources.Resources.nuovo
        Me.cmdNuovo.Location = New System.Drawing.Point(1196, 75)
        Me.cmdNuovo.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Size = New System.Drawing.Size(54, 48)
        Me.cmdNuovo.TabIndex = 97
        Me.cmdNuovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNuovo.UseVisualStyleBackColor = True
        '
        'pnlName
        '
        Me.pnlName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlName.BackColor = System.Drawing.Color.White
        Me.pnlName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlName.Controls.Add(Me.lblFileNameTitle)
        Me.pnlName.Controls.Add(Me.lblFileName)
        Me.pnlName.Location = New System.Drawing.Point(8, 8)
        Me.pnlName.Margin = New System.Windows.Forms.Padding(6)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(1562, 33)
        Me.pnlName.TabIndex = 96
        '
        'lblFileNameTitle
        '
        Me.lblFileNameTitle.AutoSize = True
        Me.lblFileNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameTitle.Location = New System.Drawing.Point(8, 2)
        Me.lblFileNameTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblFileNameTitle.Name = "lblFileNameTitle"
        Me.lblFileNameTitle.Size = New System.Drawing.Size(135, 26)
        Me.lblFileNameTitle.TabIndex = 97
        Me.lblFileNameTitle.Text = "Nome file : "
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(148, 4)
        Me.lblFileName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(36, 25)
        Me.lblFileName.TabIndex = 96
        Me.lblFileName.Text = "    "
        '
        'cmdSaveas
        '
        Me.cmdSaveas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveas.Image = My.Resources.Resources.saveas16
        Me.cmdSaveas.Location = New System.Drawing.Point(1396, 75)
        Me.cmdSaveas.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdSaveas.Name = "cmdSaveas"
        Me.cmdSaveas.Size = New System.Drawing.Size(56, 48)
        Me.cmdSaveas.TabIndex = 94
        Me.cmdSaveas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveas.UseVisualStyleBackColor = True
        '
        'cmdMostraDatiDebug
        '
        Me.cmdMostraDatiDebug.Location = New System.Drawing.Point(1446, 356)
        Me.cmdMostraDatiDebug.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdMostraDatiDebug.Name = "cmdMostraDatiDebug"
        Me.cmdMostraDatiDebug.Size = New System.Drawing.Size(114, 83)
        Me.cmdMostraDatiDebug.TabIndex = 93
        Me.cmdMostraDatiDebug.Text = "Leggi configurazione"
        Me.cmdMostraDatiDebug.UseVisualStyleBackColor = True
        Me.cmdMostraDatiDebug.Visible = False
        '
        'cmdLeggiInfo
        '
        Me.cmdLeggiInfo.Location = New System.Drawing.Point(1362, 231)
        Me.cmdLeggiInfo.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdLeggiInfo.Name = "cmdLeggiInfo"
        Me.cmdLeggiInfo.Size = New System.Drawing.Size(206, 44)
        Me.cmdLeggiInfo.TabIndex = 90
        Me.cmdLeggiInfo.Text = "Leggi info"
        Me.cmdLeggiInfo.UseVisualStyleBackColor = True
        '
        'cmdAggiornaFw
        '
        Me.cmdAggiornaFw.Enabled = False
        Me.cmdAggiornaFw.Location = New System.Drawing.Point(1088, 342)
        Me.cmdAggiornaFw.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdAggiornaFw.Name = "cmdAggiornaFw"
        Me.cmdAggiornaFw.Size = New System.Drawing.Size(480, 44)
        Me.cmdAggiornaFw.TabIndex = 89
        Me.cmdAggiornaFw.Text = "Avvia aggiornamento fw"
        Me.cmdAggiornaFw.UseVisualStyleBackColor = True
        Me.cmdAggiornaFw.Visible = False
        '
        'lblNewFwInfo
        '
        Me.lblNewFwInfo.AutoSize = True
        Me.lblNewFwInfo.Location = New System.Drawing.Point(18, 127)
        Me.lblNewFwInfo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblNewFwInfo.Name = "lblNewFwInfo"
        Me.lblNewFwInfo.Size = New System.Drawing.Size(102, 25)
        Me.lblNewFwInfo.TabIndex = 88
        Me.lblNewFwInfo.Text = "cscacasc"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblHwFwVersionHead)
        Me.GroupBox1.Controls.Add(Me.txtHwFwHead)
        Me.GroupBox1.Controls.Add(Me.lblSerialeHead)
        Me.GroupBox1.Controls.Add(Me.txtSerialeHead)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 512)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Size = New System.Drawing.Size(512, 121)
        Me.GroupBox1.TabIndex = 87
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info Testa lettura"
        '
        'lblHwFwVersionHead
        '
        Me.lblHwFwVersionHead.AutoSize = True
        Me.lblHwFwVersionHead.Location = New System.Drawing.Point(236, 31)
        Me.lblHwFwVersionHead.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblHwFwVersionHead.Name = "lblHwFwVersionHead"
        Me.lblHwFwVersionHead.Size = New System.Drawing.Size(180, 25)
        Me.lblHwFwVersionHead.TabIndex = 82
        Me.lblHwFwVersionHead.Text = "Versione Fw - Hw"
        '
        'txtHwFwHead
        '
        Me.txtHwFwHead.Location = New System.Drawing.Point(230, 63)
        Me.txtHwFwHead.Margin = New System.Windows.Forms.Padding(6)
        Me.txtHwFwHead.MaxLength = 55
        Me.txtHwFwHead.Name = "txtHwFwHead"
        Me.txtHwFwHead.ReadOnly = True
        Me.txtHwFwHead.Size = New System.Drawing.Size(196, 31)
        Me.txtHwFwHead.TabIndex = 81
        '
        'lblSerialeHead
        '
        Me.lblSerialeHead.AutoSize = True
        Me.lblSerialeHead.Location = New System.Drawing.Point(12, 31)
        Me.lblSerialeHead.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblSerialeHead.Name = "lblSerialeHead"
        Me.lblSerialeHead.Size = New System.Drawing.Size(79, 25)
        Me.lblSerialeHead.TabIndex = 80
        Me.lblSerialeHead.Text = "Seriale"
        '
        'txtSerialeHead
        '
        Me.txtSerialeHead.Location = New System.Drawing.Point(6, 63)
        Me.txtSerialeHead.Margin = New System.Windows.Forms.Padding(6)
        Me.txtSerialeHead.MaxLength = 55
        Me.txtSerialeHead.Name = "txtSerialeHead"
        Me.txtSerialeHead.ReadOnly = True
        Me.txtSerialeHead.Size = New System.Drawing.Size(196, 31)
        Me.txtSerialeHead.TabIndex = 79
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1328, 392)
        Me.Button1.Margin = New System.Windows.Forms.Padding(6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 44)
        Me.Button1.TabIndex = 86
        Me.Button1.Text = "TEST"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdOpen
        '
        Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpen.Image = My.Resources.Resources.folder_red
        Me.cmdOpen.Location = New System.Drawing.Point(1262, 75)
        Me.cmdOpen.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(54, 48)
        Me.cmdOpen.TabIndex = 85
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cmdSalva
        '
        Me.cmdSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalva.Image = My.Resources.Resources.filesave
        Me.cmdSalva.Location = New System.Drawing.Point(1328, 75)
        Me.cmdSalva.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Size = New System.Drawing.Size(56, 48)
        Me.cmdSalva.TabIndex = 84
        Me.cmdSalva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalva.UseVisualStyleBackColor = True
        '
        'cmdAccediJs
        '
        Me.cmdAccediJs.Location = New System.Drawing.Point(1362, 175)
        Me.cmdAccediJs.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdAccediJs.Name = "cmdAccediJs"
        Me.cmdAccediJs.Size = New System.Drawing.Size(206, 44)
        Me.cmdAccediJs.TabIndex = 83
        Me.cmdAccediJs.Text = "Accedi a JsWeb"
        Me.cmdAccediJs.UseVisualStyleBackColor = True
        '
        'imgUser
        '
        Me.imgUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgUser.Image = My.Resources.Resources.user_nl
        Me.imgUser.Location = New System.Drawing.Point(1464, 75)
        Me.imgUser.Margin = New System.Windows.Forms.Padding(6)
        Me.imgUser.Name = "imgUser"
        Me.imgUser.Size = New System.Drawing.Size(50, 48)
        Me.imgUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgUser.TabIndex = 82
        Me.imgUser.TabStop = False
        '
        'cmdCambiaGestore
        '
        Me.cmdCambiaGestore.Location = New System.Drawing.Point(1088, 231)
        Me.cmdCambiaGestore.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdCambiaGestore.Name = "cmdCambiaGestore"
        Me.cmdCambiaGestore.Size = New System.Drawing.Size(262, 44)
        Me.cmdCambiaGestore.TabIndex = 81
        Me.cmdCambiaGestore.Text = "Cambia codice gestore"
        Me.cmdCambiaGestore.UseVisualStyleBackColor = True
        '
        'cmdLeggiConfigurazione
        '
        Me.cmdLeggiConfigurazione.Location = New System.Drawing.Point(1088, 175)
        Me.cmdLeggiConfigurazione.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdLeggiConfigurazione.Name = "cmdLeggiConfigurazione"
        Me.cmdLeggiConfigurazione.Size = New System.Drawing.Size(262, 44)
        Me.cmdLeggiConfigurazione.TabIndex = 80
        Me.cmdLeggiConfigurazione.Text = "Leggi configurazione"
        Me.cmdLeggiConfigurazione.UseVisualStyleBackColor = True
        '
        'grpParametriApp
        '
        Me.grpParametriApp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpParametriApp.Controls.Add(Me.lblsec2)
        Me.grpParametriApp.Controls.Add(Me.lblTimeOutRiselezione)
        Me.grpParametriApp.Controls.Add(Me.txtTimeOutRiselezione)
        Me.grpParametriApp.Controls.Add(Me.lblsec1)
        Me.grpParametriApp.Controls.Add(Me.lblTimeOutScelta)
        Me.grpParametriApp.Controls.Add(Me.txtTimeOutScelta)
        Me.grpParametriApp.Location = New System.Drawing.Point(1088, 438)
        Me.grpParametriApp.Margin = New System.Windows.Forms.Padding(6)
        Me.grpParametriApp.Name = "grpParametriApp"
        Me.grpParametriApp.Padding = New System.Windows.Forms.Padding(6)
        Me.grpParametriApp.Size = New System.Drawing.Size(484, 194)
        Me.grpParametriApp.TabIndex = 79
        Me.grpParametriApp.TabStop = False
        Me.grpParametriApp.Text = "Parametri App"
        '
        'lblsec2
        '
        Me.lblsec2.AutoSize = True
        Me.lblsec2.Location = New System.Drawing.Point(102, 146)
        Me.lblsec2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblsec2.Name = "lblsec2"
        Me.lblsec2.Size = New System.Drawing.Size(72, 25)
        Me.lblsec2.TabIndex = 105
        Me.lblsec2.Text = "( sec )"
        '
        'lblTimeOutRiselezione
        '
        Me.lblTimeOutRiselezione.AutoSize = True
        Me.lblTimeOutRiselezione.Location = New System.Drawing.Point(12, 108)
        Me.lblTimeOutRiselezione.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblTimeOutRiselezione.Name = "lblTimeOutRiselezione"
        Me.lblTimeOutRiselezione.Size = New System.Drawing.Size(205, 25)
        Me.lblTimeOutRiselezione.TabIndex = 104
        Me.lblTimeOutRiselezione.Text = "TimeOutRiselezione"
        '
        'txtTimeOutRiselezione
        '
        Me.txtTimeOutRiselezione.Location = New System.Drawing.Point(18, 140)
        Me.txtTimeOutRiselezione.Margin = New System.Windows.Forms.Padding(6)
        Me.txtTimeOutRiselezione.MaxLength = 3
        Me.txtTimeOutRiselezione.Name = "txtTimeOutRiselezione"
        Me.txtTimeOutRiselezione.Size = New System.Drawing.Size(64, 31)
        Me.txtTimeOutRiselezione.TabIndex = 103
        Me.txtTimeOutRiselezione.Text = "10"
        '
        'lblsec1
        '
        Me.lblsec1.AutoSize = True
        Me.lblsec1.Location = New System.Drawing.Point(102, 69)
        Me.lblsec1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblsec1.Name = "lblsec1"
        Me.lblsec1.Size = New System.Drawing.Size(72, 25)
        Me.lblsec1.TabIndex = 102
        Me.lblsec1.Text = "( sec )"
        '
        'lblTimeOutScelta
        '
        Me.lblTimeOutScelta.AutoSize = True
        Me.lblTimeOutScelta.Location = New System.Drawing.Point(12, 31)
        Me.lblTimeOutScelta.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblTimeOutScelta.Name = "lblTimeOutScelta"
        Me.lblTimeOutScelta.Size = New System.Drawing.Size(153, 25)
        Me.lblTimeOutScelta.TabIndex = 101
        Me.lblTimeOutScelta.Text = "TimeOutScelta"
        '
        'txtTimeOutScelta
        '
        Me.txtTimeOutScelta.Location = New System.Drawing.Point(18, 63)
        Me.txtTimeOutScelta.Margin = New System.Windows.Forms.Padding(6)
        Me.txtTimeOutScelta.MaxLength = 3
        Me.txtTimeOutScelta.Name = "txtTimeOutScelta"
        Me.txtTimeOutScelta.Size = New System.Drawing.Size(64, 31)
        Me.txtTimeOutScelta.TabIndex = 100
        Me.txtTimeOutScelta.Text = "30"
        '
        'lblHwFwVersion
        '
        Me.lblHwFwVersion.AutoSize = True
        Me.lblHwFwVersion.Location = New System.Drawing.Point(268, 48)
        Me.lblHwFwVersion.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblHwFwVersion.Name = "lblHwFwVersion"
        Me.lblHwFwVersion.Size = New System.Drawing.Size(180, 25)
        Me.lblHwFwVersion.TabIndex = 78
        Me.lblHwFwVersion.Text = "Versione Fw - Hw"
        '
        'txtHwFwVersion
        '
        Me.txtHwFwVersion.Location = New System.Drawing.Point(262, 81)
        Me.txtHwFwVersion.Margin = New System.Windows.Forms.Padding(6)
        Me.txtHwFwVersion.MaxLength = 55
        Me.txtHwFwVersion.Name = "txtHwFwVersion"
        Me.txtHwFwVersion.ReadOnly = True
        Me.txtHwFwVersion.Size = New System.Drawing.Size(196, 31)
        Me.txtHwFwVersion.TabIndex = 77
        '
        'lblSeriale
        '
        Me.lblSeriale.AutoSize = True
        Me.lblSeriale.Location = New System.Drawing.Point(24, 48)
        Me.lblSeriale.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblSeriale.Name = "lblSeriale"
        Me.lblSeriale.Size = New System.Drawing.Size(79, 25)
        Me.lblSeriale.TabIndex = 76
        Me.lblSeriale.Text = "Seriale"
        '
        'txtSeriale
        '
        Me.txtSeriale.Location = New System.Drawing.Point(18, 81)
        Me.txtSeriale.Margin = New System.Windows.Forms.Padding(6)
        Me.txtSeriale.MaxLength = 55
        Me.txtSeriale.Name = "txtSeriale"
        Me.txtSeriale.ReadOnly = True
        Me.txtSeriale.Size = New System.Drawing.Size(228, 31)
        Me.txtSeriale.TabIndex = 75
        '
        'grpEva
        '
        Me.grpEva.Controls.Add(Me.chkDisableEVABT)
        Me.grpEva.Controls.Add(Me.grpIrda)
        Me.grpEva.Location = New System.Drawing.Point(536, 215)
        Me.grpEva.Margin = New System.Windows.Forms.Padding(6)
        Me.grpEva.Name = "grpEva"
        Me.grpEva.Padding = New System.Windows.Forms.Padding(6)
        Me.grpEva.Size = New System.Drawing.Size(540, 204)
        Me.grpEva.TabIndex = 74
        Me.grpEva.TabStop = False
        Me.grpEva.Text = "Rilevazione Dati"
        '
        'chkDisableEVABT
        '
        Me.chkDisableEVABT.AutoSize = True
        Me.chkDisableEVABT.Location = New System.Drawing.Point(20, 158)
        Me.chkDisableEVABT.Margin = New System.Windows.Forms.Padding(6)
        Me.chkDisableEVABT.Name = "chkDisableEVABT"
        Me.chkDisableEVABT.Size = New System.Drawing.Size(282, 29)
        Me.chkDisableEVABT.TabIndex = 80
        Me.chkDisableEVABT.Text = "Disabilita audit Bluetooth"
        Me.chkDisableEVABT.UseVisualStyleBackColor = True
        '
        'grpIrda
        '
        Me.grpIrda.Controls.Add(Me.lblIrDaPassword)
        Me.grpIrda.Controls.Add(Me.txtJsIrdaPassword)
        Me.grpIrda.Controls.Add(Me.lblIrdaSecurity)
        Me.grpIrda.Controls.Add(Me.txtJsIrdaSecurity)
        Me.grpIrda.Controls.Add(Me.chkDisableIrDa)
        Me.grpIrda.Location = New System.Drawing.Point(20, 29)
        Me.grpIrda.Margin = New System.Windows.Forms.Padding(6)
        Me.grpIrda.Name = "grpIrda"
        Me.grpIrda.Padding = New System.Windows.Forms.Padding(6)
        Me.grpIrda.Size = New System.Drawing.Size(506, 125)
        Me.grpIrda.TabIndex = 79
        Me.grpIrda.TabStop = False
        Me.grpIrda.Text = "IrDa"
        '
        'lblIrDaPassword
        '
        Me.lblIrDaPassword.AutoSize = True
        Me.lblIrDaPassword.Location = New System.Drawing.Point(226, 71)
        Me.lblIrDaPassword.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblIrDaPassword.Name = "lblIrDaPassword"
        Me.lblIrDaPassword.Size = New System.Drawing.Size(106, 25)
        Me.lblIrDaPassword.TabIndex = 80
        Me.lblIrDaPassword.Text = "Password"
        '
        'txtJsIrdaPassword
        '
        Me.txtJsIrdaPassword.Location = New System.Drawing.Point(344, 65)
        Me.txtJsIrdaPassword.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsIrdaPassword.MaxLength = 5
        Me.txtJsIrdaPassword.Name = "txtJsIrdaPassword"
        Me.txtJsIrdaPassword.Size = New System.Drawing.Size(92, 31)
        Me.txtJsIrdaPassword.TabIndex = 78
        Me.txtJsIrdaPassword.Text = "0"
        '
        'lblIrdaSecurity
        '
        Me.lblIrdaSecurity.AutoSize = True
        Me.lblIrdaSecurity.Location = New System.Drawing.Point(8, 71)
        Me.lblIrdaSecurity.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblIrdaSecurity.Name = "lblIrdaSecurity"
        Me.lblIrdaSecurity.Size = New System.Drawing.Size(90, 25)
        Me.lblIrdaSecurity.TabIndex = 78
        Me.lblIrdaSecurity.Text = "Security"
        '
        'txtJsIrdaSecurity
        '
        Me.txtJsIrdaSecurity.Location = New System.Drawing.Point(110, 65)
        Me.txtJsIrdaSecurity.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsIrdaSecurity.MaxLength = 5
        Me.txtJsIrdaSecurity.Name = "txtJsIrdaSecurity"
        Me.txtJsIrdaSecurity.Size = New System.Drawing.Size(92, 31)
        Me.txtJsIrdaSecurity.TabIndex = 77
        Me.txtJsIrdaSecurity.Text = "0"
        '
        'chkDisableIrDa
        '
        Me.chkDisableIrDa.AutoSize = True
        Me.chkDisableIrDa.Location = New System.Drawing.Point(12, 31)
        Me.chkDisableIrDa.Margin = New System.Windows.Forms.Padding(6)
        Me.chkDisableIrDa.Name = "chkDisableIrDa"
        Me.chkDisableIrDa.Size = New System.Drawing.Size(230, 29)
        Me.chkDisableIrDa.TabIndex = 75
        Me.chkDisableIrDa.Text = "Disabilita audit IrDa"
        Me.chkDisableIrDa.UseVisualStyleBackColor = True
        '
        'grpCashless
        '
        Me.grpCashless.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpCashless.Controls.Add(Me.chkAbilitaCashSoloBorsellinoElettronico)
        Me.grpCashless.Controls.Add(Me.cmbGruppoBT)
        Me.grpCashless.Controls.Add(Me.chkEnableBTUser)
        Me.grpCashless.Controls.Add(Me.cmbGruppoBattesimoChiavi)
        Me.grpCashless.Controls.Add(Me.chkAbilitaCreazioneChiaviUtente)
        Me.grpCashless.Controls.Add(Me.lblJsMaxTagValue)
        Me.grpCashless.Controls.Add(Me.txtMaxValueTag)
        Me.grpCashless.Location = New System.Drawing.Point(536, 417)
        Me.grpCashless.Margin = New System.Windows.Forms.Padding(6)
        Me.grpCashless.Name = "grpCashless"
        Me.grpCashless.Padding = New System.Windows.Forms.Padding(6)
        Me.grpCashless.Size = New System.Drawing.Size(540, 215)
        Me.grpCashless.TabIndex = 73
        Me.grpCashless.TabStop = False
        Me.grpCashless.Text = "grpCashless"
        '
        'chkAbilitaCashSoloBorsellinoElettronico
        '
        Me.chkAbilitaCashSoloBorsellinoElettronico.AutoSize = True
        Me.chkAbilitaCashSoloBorsellinoElettronico.Location = New System.Drawing.Point(12, 173)
        Me.chkAbilitaCashSoloBorsellinoElettronico.Margin = New System.Windows.Forms.Padding(6)
        Me.chkAbilitaCashSoloBorsellinoElettronico.Name = "chkAbilitaCashSoloBorsellinoElettronico"
        Me.chkAbilitaCashSoloBorsellinoElettronico.Size = New System.Drawing.Size(477, 29)
        Me.chkAbilitaCashSoloBorsellinoElettronico.TabIndex = 80
        Me.chkAbilitaCashSoloBorsellinoElettronico.Text = "Abilita contanti solo con borsellino elettronico"
        Me.chkAbilitaCashSoloBorsellinoElettronico.UseVisualStyleBackColor = True
        '
        'cmbGruppoBT
        '
        Me.cmbGruppoBT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppoBT.DropDownWidth = 180
        Me.cmbGruppoBT.Enabled = False
        Me.cmbGruppoBT.FormattingEnabled = True
        Me.cmbGruppoBT.Location = New System.Drawing.Point(290, 125)
        Me.cmbGruppoBT.Margin = New System.Windows.Forms.Padding(6)
        Me.cmbGruppoBT.Name = "cmbGruppoBT"
        Me.cmbGruppoBT.Size = New System.Drawing.Size(200, 33)
        Me.cmbGruppoBT.TabIndex = 79
        '
        'chkEnableBTUser
        '
        Me.chkEnableBTUser.AutoSize = True
        Me.chkEnableBTUser.Location = New System.Drawing.Point(12, 129)
        Me.chkEnableBTUser.Margin = New System.Windows.Forms.Padding(6)
        Me.chkEnableBTUser.Name = "chkEnableBTUser"
        Me.chkEnableBTUser.Size = New System.Drawing.Size(174, 29)
        Me.chkEnableBTUser.TabIndex = 78
        Me.chkEnableBTUser.Text = "Abilita JsPay "
        Me.chkEnableBTUser.UseVisualStyleBackColor = True
        '
        'cmbGruppoBattesimoChiavi
        '
        Me.cmbGruppoBattesimoChiavi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppoBattesimoChiavi.DropDownWidth = 180
        Me.cmbGruppoBattesimoChiavi.Enabled = False
        Me.cmbGruppoBattesimoChiavi.FormattingEnabled = True
        Me.cmbGruppoBattesimoChiavi.Location = New System.Drawing.Point(290, 75)
        Me.cmbGruppoBattesimoChiavi.Margin = New System.Windows.Forms.Padding(6)
        Me.cmbGruppoBattesimoChiavi.Name = "cmbGruppoBattesimoChiavi"
        Me.cmbGruppoBattesimoChiavi.Size = New System.Drawing.Size(200, 33)
        Me.cmbGruppoBattesimoChiavi.TabIndex = 76
        '
        'chkAbilitaCreazioneChiaviUtente
        '
        Me.chkAbilitaCreazioneChiaviUtente.AutoSize = True
        Me.chkAbilitaCreazioneChiaviUtente.Location = New System.Drawing.Point(12, 79)
        Me.chkAbilitaCreazioneChiaviUtente.Margin = New System.Windows.Forms.Padding(6)
        Me.chkAbilitaCreazioneChiaviUtente.Name = "chkAbilitaCreazioneChiaviUtente"
        Me.chkAbilitaCreazioneChiaviUtente.Size = New System.Drawing.Size(264, 29)
        Me.chkAbilitaCreazioneChiaviUtente.TabIndex = 75
        Me.chkAbilitaCreazioneChiaviUtente.Text = "Abilita battesimo chiavi"
        Me.chkAbilitaCreazioneChiaviUtente.UseVisualStyleBackColor = True
        '
        'lblJsMaxTagValue
        '
        Me.lblJsMaxTagValue.AutoSize = True
        Me.lblJsMaxTagValue.Location = New System.Drawing.Point(12, 31)
        Me.lblJsMaxTagValue.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsMaxTagValue.Name = "lblJsMaxTagValue"
        Me.lblJsMaxTagValue.Size = New System.Drawing.Size(189, 25)
        Me.lblJsMaxTagValue.TabIndex = 74
        Me.lblJsMaxTagValue.Text = "lblJsMaxTagValue"
        '
        'txtMaxValueTag
        '
        Me.txtMaxValueTag.Location = New System.Drawing.Point(290, 25)
        Me.txtMaxValueTag.Margin = New System.Windows.Forms.Padding(6)
        Me.txtMaxValueTag.MaxLength = 100
        Me.txtMaxValueTag.Name = "txtMaxValueTag"
        Me.txtMaxValueTag.Size = New System.Drawing.Size(92, 31)
        Me.txtMaxValueTag.TabIndex = 73
        Me.txtMaxValueTag.Text = "0,00"
        '
        'lblJsNdecimali
        '
        Me.lblJsNdecimali.AutoSize = True
        Me.lblJsNdecimali.Location = New System.Drawing.Point(830, 48)
        Me.lblJsNdecimali.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsNdecimali.Name = "lblJsNdecimali"
        Me.lblJsNdecimali.Size = New System.Drawing.Size(150, 25)
        Me.lblJsNdecimali.TabIndex = 72
        Me.lblJsNdecimali.Text = "lblJsNdecimali"
        '
        'txtJsNDecimali
        '
        Me.txtJsNDecimali.Location = New System.Drawing.Point(860, 81)
        Me.txtJsNDecimali.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsNDecimali.MaxLength = 1
        Me.txtJsNDecimali.Name = "txtJsNDecimali"
        Me.txtJsNDecimali.Size = New System.Drawing.Size(64, 31)
        Me.txtJsNDecimali.TabIndex = 3
        Me.txtJsNDecimali.Text = "0"
        '
        'grpPrezzi
        '
        Me.grpPrezzi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpPrezzi.Controls.Add(Me.chkJsVisualizzaPrezzi)
        Me.grpPrezzi.Controls.Add(Me.cmdModificaFasce)
        Me.grpPrezzi.Controls.Add(Me.lblJsNFasce)
        Me.grpPrezzi.Controls.Add(Me.txtNFasce)
        Me.grpPrezzi.Location = New System.Drawing.Point(12, 344)
        Me.grpPrezzi.Margin = New System.Windows.Forms.Padding(6)
        Me.grpPrezzi.Name = "grpPrezzi"
        Me.grpPrezzi.Padding = New System.Windows.Forms.Padding(6)
        Me.grpPrezzi.Size = New System.Drawing.Size(512, 160)
        Me.grpPrezzi.TabIndex = 67
        Me.grpPrezzi.TabStop = False
        Me.grpPrezzi.Text = "grpPrezzi"
        '
        'chkJsVisualizzaPrezzi
        '
        Me.chkJsVisualizzaPrezzi.AutoSize = True
        Me.chkJsVisualizzaPrezzi.Checked = True
        Me.chkJsVisualizzaPrezzi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJsVisualizzaPrezzi.Location = New System.Drawing.Point(18, 113)
        Me.chkJsVisualizzaPrezzi.Margin = New System.Windows.Forms.Padding(6)
        Me.chkJsVisualizzaPrezzi.Name = "chkJsVisualizzaPrezzi"
        Me.chkJsVisualizzaPrezzi.Size = New System.Drawing.Size(206, 29)
        Me.chkJsVisualizzaPrezzi.TabIndex = 70
        Me.chkJsVisualizzaPrezzi.Text = "Visualizza prezzi"
        Me.chkJsVisualizzaPrezzi.UseVisualStyleBackColor = True
        Me.chkJsVisualizzaPrezzi.Visible = False
        '
        'cmdModificaFasce
        '
        Me.cmdModificaFasce.Location = New System.Drawing.Point(98, 58)
        Me.cmdModificaFasce.Margin = New System.Windows.Forms.Padding(6)
        Me.cmdModificaFasce.Name = "cmdModificaFasce"
        Me.cmdModificaFasce.Size = New System.Drawing.Size(184, 44)
        Me.cmdModificaFasce.TabIndex = 69
        Me.cmdModificaFasce.Text = "Valori Fasce"
        Me.cmdModificaFasce.UseVisualStyleBackColor = True
        '
        'lblJsNFasce
        '
        Me.lblJsNFasce.AutoSize = True
        Me.lblJsNFasce.Location = New System.Drawing.Point(12, 31)
        Me.lblJsNFasce.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsNFasce.Name = "lblJsNFasce"
        Me.lblJsNFasce.Size = New System.Drawing.Size(130, 25)
        Me.lblJsNFasce.TabIndex = 68
        Me.lblJsNFasce.Text = "lblJsNFasce"
        '
        'txtNFasce
        '
        Me.txtNFasce.Location = New System.Drawing.Point(18, 62)
        Me.txtNFasce.Margin = New System.Windows.Forms.Padding(6)
        Me.txtNFasce.MaxLength = 5
        Me.txtNFasce.Name = "txtNFasce"
        Me.txtNFasce.Size = New System.Drawing.Size(64, 31)
        Me.txtNFasce.TabIndex = 67
        Me.txtNFasce.Text = "80"
        '
        'lblJsGruppo
        '
        Me.lblJsGruppo.AutoSize = True
        Me.lblJsGruppo.Location = New System.Drawing.Point(696, 48)
        Me.lblJsGruppo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsGruppo.Name = "lblJsGruppo"
        Me.lblJsGruppo.Size = New System.Drawing.Size(127, 25)
        Me.lblJsGruppo.TabIndex = 66
        Me.lblJsGruppo.Text = "lblJsGruppo"
        '
        'txtJsGruppo
        '
        Me.txtJsGruppo.Location = New System.Drawing.Point(696, 81)
        Me.txtJsGruppo.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsGruppo.MaxLength = 3
        Me.txtJsGruppo.Name = "txtJsGruppo"
        Me.txtJsGruppo.Size = New System.Drawing.Size(116, 31)
        Me.txtJsGruppo.TabIndex = 2
        Me.txtJsGruppo.Text = "0"
        '
        'grpjsSistema
        '
        Me.grpjsSistema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpjsSistema.Controls.Add(Me.chkAbilitaValidatore)
        Me.grpjsSistema.Controls.Add(Me.chkJsDisableSound)
        Me.grpjsSistema.Controls.Add(Me.chkJsDisableChange)
        Me.grpjsSistema.Controls.Add(Me.cmbJsProtocollo)
        Me.grpjsSistema.Controls.Add(Me.lblJsProtocollo)
        Me.grpjsSistema.Location = New System.Drawing.Point(12, 163)
        Me.grpjsSistema.Margin = New System.Windows.Forms.Padding(6)
        Me.grpjsSistema.Name = "grpjsSistema"
        Me.grpjsSistema.Padding = New System.Windows.Forms.Padding(6)
        Me.grpjsSistema.Size = New System.Drawing.Size(512, 177)
        Me.grpjsSistema.TabIndex = 64
        Me.grpjsSistema.TabStop = False
        Me.grpjsSistema.Text = "grpjsSistema"
        '
        'chkAbilitaValidatore
        '
        Me.chkAbilitaValidatore.AutoSize = True
        Me.chkAbilitaValidatore.Location = New System.Drawing.Point(308, 137)
        Me.chkAbilitaValidatore.Margin = New System.Windows.Forms.Padding(6)
        Me.chkAbilitaValidatore.Name = "chkAbilitaValidatore"
        Me.chkAbilitaValidatore.Size = New System.Drawing.Size(206, 29)
        Me.chkAbilitaValidatore.TabIndex = 75
        Me.chkAbilitaValidatore.Text = "Abilita Validatore"
        Me.chkAbilitaValidatore.UseVisualStyleBackColor = True
        '
        'chkJsDisableSound
        '
        Me.chkJsDisableSound.AutoSize = True
        Me.chkJsDisableSound.Location = New System.Drawing.Point(18, 137)
        Me.chkJsDisableSound.Margin = New System.Windows.Forms.Padding(6)
        Me.chkJsDisableSound.Name = "chkJsDisableSound"
        Me.chkJsDisableSound.Size = New System.Drawing.Size(190, 29)
        Me.chkJsDisableSound.TabIndex = 74
        Me.chkJsDisableSound.Text = "Disabilita suoni"
        Me.chkJsDisableSound.UseVisualStyleBackColor = True
        '
        'chkJsDisableChange
        '
        Me.chkJsDisableChange.AutoSize = True
        Me.chkJsDisableChange.Location = New System.Drawing.Point(18, 108)
        Me.chkJsDisableChange.Margin = New System.Windows.Forms.Padding(6)
        Me.chkJsDisableChange.Name = "chkJsDisableChange"
        Me.chkJsDisableChange.Size = New System.Drawing.Size(186, 29)
        Me.chkJsDisableChange.TabIndex = 72
        Me.chkJsDisableChange.Text = "Disabilita resto"
        Me.chkJsDisableChange.UseVisualStyleBackColor = True
        '
        'cmbJsProtocollo
        '
        Me.cmbJsProtocollo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJsProtocollo.DropDownWidth = 180
        Me.cmbJsProtocollo.FormattingEnabled = True
        Me.cmbJsProtocollo.Location = New System.Drawing.Point(18, 62)
        Me.cmbJsProtocollo.Margin = New System.Windows.Forms.Padding(6)
        Me.cmbJsProtocollo.Name = "cmbJsProtocollo"
        Me.cmbJsProtocollo.Size = New System.Drawing.Size(228, 33)
        Me.cmbJsProtocollo.TabIndex = 65
        '
        'lblJsProtocollo
        '
        Me.lblJsProtocollo.AutoSize = True
        Me.lblJsProtocollo.Location = New System.Drawing.Point(12, 31)
        Me.lblJsProtocollo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsProtocollo.Name = "lblJsProtocollo"
        Me.lblJsProtocollo.Size = New System.Drawing.Size(152, 25)
        Me.lblJsProtocollo.TabIndex = 64
        Me.lblJsProtocollo.Text = "lblJsProtocollo"
        '
        'lblJsCodice
        '
        Me.lblJsCodice.AutoSize = True
        Me.lblJsCodice.Location = New System.Drawing.Point(474, 48)
        Me.lblJsCodice.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblJsCodice.Name = "lblJsCodice"
        Me.lblJsCodice.Size = New System.Drawing.Size(123, 25)
        Me.lblJsCodice.TabIndex = 63
        Me.lblJsCodice.Text = "lblJsCodice"
        '
        'txtJsCodice
        '
        Me.txtJsCodice.Location = New System.Drawing.Point(474, 81)
        Me.txtJsCodice.Margin = New System.Windows.Forms.Padding(6)
        Me.txtJsCodice.MaxLength = 8
        Me.txtJsCodice.Name = "txtJsCodice"
        Me.txtJsCodice.Size = New System.Drawing.Size(196, 31)
        Me.txtJsCodice.TabIndex = 1
        '
        'pctUsb
        '
        Me.pctUsb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctUsb.Image = My.Resources.Resources.NO_USB24
        Me.pctUsb.Location = New System.Drawing.Point(1526, 75)
        Me.pctUsb.Margin = New System.Windows.Forms.Padding(6)
        Me.pctUsb.Name = "pctUsb"
        Me.pctUsb.Size = New System.Drawing.Size(50, 48)
        Me.pctUsb.TabIndex = 61
        Me.pctUsb.TabStop = False
        '
        'pnlAlertProgramming
        '
        Me.pnlAlertProgramming.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAlertProgramming.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlAlertProgramming.Controls.Add(Me.pgbInprogrammazione)
        Me.pnlAlertProgramming.Controls.Add(Me.lblInProgrammazione)
        Me.pnlAlertProgramming.Location = New System.Drawing.Point(188, 663)
        Me.pnlAlertProgramming.Margin = New System.Windows.Forms.Padding(6)
        Me.pnlAlertProgramming.Name = "pnlAlertProgramming"
        Me.pnlAlertProgramming.Size = New System.Drawing.Size(1226, 108)
        Me.pnlAlertProgramming.TabIndex = 55
        Me.pnlAlertProgramming.Visible = False
        '
        'pgbInprogrammazione
        '
        Me.pgbInprogrammazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbInprogrammazione.Location = New System.Drawing.Point(10, 38)
        Me.pgbInprogrammazione.Margin = New System.Windows.Forms.Padding(6)
        Me.pgbInprogrammazione.MarqueeAnimationSpeed = 25
        Me.pgbInprogrammazione.Name = "pgbInprogrammazione"
        Me.pgbInprogrammazione.Size = New System.Drawing.Size(1204, 44)
        Me.pgbInprogrammazione.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbInprogrammazione.TabIndex = 1
        '
        'lblInProgrammazione
        '
        Me.lblInProgrammazione.AutoSize = True
        Me.lblInProgrammazione.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInProgrammazione.Location = New System.Drawing.Point(14, 6)
        Me.lblInProgrammazione.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblInProgrammazione.Name = "lblInProgrammazione"
        Me.lblInProgrammazione.Size = New System.Drawing.Size(273, 29)
        Me.lblInProgrammazione.TabIndex = 0
        Me.lblInProgrammazione.Text = "lblInProgrammazione"
        '
        'tmrConnection
        '
        Me.tmrConnection.Interval = 1100
        '
        'toolTipSalva
        '
        Me.toolTipSalva.IsBalloon = True
        '
        'toolTipApri
        '
        Me.toolTipApri.IsBalloon = True
        '
        'ToolTipUtenteJs
        '
        Me.ToolTipUtenteJs.IsBalloon = True
        '
        'ToolTipSaveas
        '
        Me.ToolTipSaveas.IsBalloon = True
        '
        'ToolTipNuovo
        '
        Me.ToolTipNuovo.IsBalloon = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Image = My.Resources.Resources.Cancel1
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnnulla.Location = New System.Drawing.Point(10, 660)
        Me.btnAnnulla.Margin = New System.Windows.Forms.Padding(6)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(166, 115)
        Me.btnAnnulla.TabIndex = 62
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnnulla.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnConferma
        '
        Me.btnConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConferma.Enabled = False
        Me.btnConferma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.Image = My.Resources.Resources.Programma1
        Me.btnConferma.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConferma.Location = New System.Drawing.Point(1426, 660)
        Me.btnConferma.Margin = New System.Windows.Forms.Padding(6)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(166, 115)
        Me.btnConferma.TabIndex = 56
        Me.btnConferma.Text = "Programma"
        Me.btnConferma.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConferma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'Js
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.pnlProfili)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.pnlAlertProgramming)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "Js"
        Me.Size = New System.Drawing.Size(1600, 777)
        Me.pnlProfili.ResumeLayout(False)
        Me.pnlProfili.PerformLayout()
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpParametriApp.ResumeLayout(False)
        Me.grpParametriApp.PerformLayout()
        Me.grpEva.ResumeLayout(False)
        Me.grpEva.PerformLayout()
        Me.grpIrda.ResumeLayout(False)
        Me.grpIrda.PerformLayout()
        Me.grpCashless.ResumeLayout(False)
        Me.grpCashless.PerformLayout()
        Me.grpPrezzi.ResumeLayout(False)
        Me.grpPrezzi.PerformLayout()
        Me.grpjsSistema.ResumeLayout(False)
        Me.grpjsSistema.PerformLayout()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAlertProgramming.ResumeLayout(False)
        Me.pnlAlertProgramming.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
