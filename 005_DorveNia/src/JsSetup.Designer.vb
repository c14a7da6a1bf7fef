<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JsSetup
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.toolTipSalva = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipApri = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipUtenteJs = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipSaveas = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipNuovo = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.SuspendLayout()
        '
        'lblNomeGestore
        '
        Me.lblNomeGestore.AutoSize = True
        Me.lblNomeGestore.Location = New System.Drawing.Point(404, 80)
        Me.lblNomeGestore.Name = "lblNomeGestore"
        Me.lblNomeGestore.Size = New System.Drawing.Size(39, 13)
        Me.lblNomeGestore.TabIndex = 140
        Me.lblNomeGestore.Text = "Label1"
        '
        'txtNomeGestore
        '
        Me.txtNomeGestore.Location = New System.Drawing.Point(405, 96)
        Me.txtNomeGestore.MaxLength = 15
        Me.txtNomeGestore.Name = "txtNomeGestore"
        Me.txtNomeGestore.ReadOnly = True
        Me.txtNomeGestore.Size = New System.Drawing.Size(132, 20)
        Me.txtNomeGestore.TabIndex = 139
        '
        'lblDescrizioneDA
        '
        Me.lblDescrizioneDA.AutoSize = True
        Me.lblDescrizioneDA.Location = New System.Drawing.Point(267, 82)
        Me.lblDescrizioneDA.Name = "lblDescrizioneDA"
        Me.lblDescrizioneDA.Size = New System.Drawing.Size(39, 13)
        Me.lblDescrizioneDA.TabIndex = 138
        Me.lblDescrizioneDA.Text = "Label1"
        '
        'txtDescrizioneDA
        '
        Me.txtDescrizioneDA.Location = New System.Drawing.Point(267, 96)
        Me.txtDescrizioneDA.MaxLength = 15
        Me.txtDescrizioneDA.Name = "txtDescrizioneDA"
        Me.txtDescrizioneDA.Size = New System.Drawing.Size(132, 20)
        Me.txtDescrizioneDA.TabIndex = 137
        '
        'lblMonetaBase
        '
        Me.lblMonetaBase.AutoSize = True
        Me.lblMonetaBase.Location = New System.Drawing.Point(493, 23)
        Me.lblMonetaBase.Name = "lblMonetaBase"
        Me.lblMonetaBase.Size = New System.Drawing.Size(77, 13)
        Me.lblMonetaBase.TabIndex = 136
        Me.lblMonetaBase.Text = "lblMonetaBase"
        '
        'txtJsMonetaBase
        '
        Me.txtJsMonetaBase.Location = New System.Drawing.Point(496, 40)
        Me.txtJsMonetaBase.MaxLength = 1
        Me.txtJsMonetaBase.Name = "txtJsMonetaBase"
        Me.txtJsMonetaBase.Size = New System.Drawing.Size(34, 20)
        Me.txtJsMonetaBase.TabIndex = 135
        Me.txtJsMonetaBase.Text = "5"
        '
        'cmdNuovo
        '
        Me.cmdNuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNuovo.Image = Global.DorveNia.My.Resources.Resources.nuovo
        Me.cmdNuovo.Location = New System.Drawing.Point(597, 37)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Size = New System.Drawing.Size(27, 25)
        Me.cmdNuovo.TabIndex = 134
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
        Me.pnlName.Location = New System.Drawing.Point(3, 2)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(782, 18)
        Me.pnlName.TabIndex = 133
        '
        'lblFileNameTitle
        '
        Me.lblFileNameTitle.AutoSize = True
        Me.lblFileNameTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameTitle.Location = New System.Drawing.Point(4, 1)
        Me.lblFileNameTitle.Name = "lblFileNameTitle"
        Me.lblFileNameTitle.Size = New System.Drawing.Size(72, 13)
        Me.lblFileNameTitle.TabIndex = 97
        Me.lblFileNameTitle.Text = "Nome file : "
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(74, 2)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(19, 13)
        Me.lblFileName.TabIndex = 96
        Me.lblFileName.Text = "    "
        '
        'cmdSaveas
        '
        Me.cmdSaveas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveas.Image = Global.DorveNia.My.Resources.Resources.saveas16
        Me.cmdSaveas.Location = New System.Drawing.Point(697, 37)
        Me.cmdSaveas.Name = "cmdSaveas"
        Me.cmdSaveas.Size = New System.Drawing.Size(28, 25)
        Me.cmdSaveas.TabIndex = 132
        Me.cmdSaveas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveas.UseVisualStyleBackColor = True
        '
        'cmdMostraDatiDebug
        '
        Me.cmdMostraDatiDebug.Location = New System.Drawing.Point(545, 176)
        Me.cmdMostraDatiDebug.Name = "cmdMostraDatiDebug"
        Me.cmdMostraDatiDebug.Size = New System.Drawing.Size(238, 28)
        Me.cmdMostraDatiDebug.TabIndex = 131
        Me.cmdMostraDatiDebug.Text = "Leggi configurazione"
        Me.cmdMostraDatiDebug.UseVisualStyleBackColor = True
        Me.cmdMostraDatiDebug.Visible = False
        '
        'cmdLeggiInfo
        '
        Me.cmdLeggiInfo.Location = New System.Drawing.Point(680, 118)
        Me.cmdLeggiInfo.Name = "cmdLeggiInfo"
        Me.cmdLeggiInfo.Size = New System.Drawing.Size(103, 23)
        Me.cmdLeggiInfo.TabIndex = 130
        Me.cmdLeggiInfo.Text = "Leggi info"
        Me.cmdLeggiInfo.UseVisualStyleBackColor = True
        '
        'cmdAggiornaFw
        '
        Me.cmdAggiornaFw.Enabled = False
        Me.cmdAggiornaFw.Location = New System.Drawing.Point(543, 147)
        Me.cmdAggiornaFw.Name = "cmdAggiornaFw"
        Me.cmdAggiornaFw.Size = New System.Drawing.Size(240, 23)
        Me.cmdAggiornaFw.TabIndex = 129
        Me.cmdAggiornaFw.Text = "Avvia aggiornamento fw"
        Me.cmdAggiornaFw.UseVisualStyleBackColor = True
        '
        'lblNewFwInfo
        '
        Me.lblNewFwInfo.AutoSize = True
        Me.lblNewFwInfo.Location = New System.Drawing.Point(8, 64)
        Me.lblNewFwInfo.Name = "lblNewFwInfo"
        Me.lblNewFwInfo.Size = New System.Drawing.Size(53, 13)
        Me.lblNewFwInfo.TabIndex = 128
        Me.lblNewFwInfo.Text = "cscacasc"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblHwFwVersionHead)
        Me.GroupBox1.Controls.Add(Me.txtHwFwHead)
        Me.GroupBox1.Controls.Add(Me.lblSerialeHead)
        Me.GroupBox1.Controls.Add(Me.txtSerialeHead)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 264)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 69)
        Me.GroupBox1.TabIndex = 127
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Info Testa lettura"
        '
        'lblHwFwVersionHead
        '
        Me.lblHwFwVersionHead.AutoSize = True
        Me.lblHwFwVersionHead.Location = New System.Drawing.Point(118, 16)
        Me.lblHwFwVersionHead.Name = "lblHwFwVersionHead"
        Me.lblHwFwVersionHead.Size = New System.Drawing.Size(90, 13)
        Me.lblHwFwVersionHead.TabIndex = 82
        Me.lblHwFwVersionHead.Text = "Versione Fw - Hw"
        '
        'txtHwFwHead
        '
        Me.txtHwFwHead.Location = New System.Drawing.Point(115, 33)
        Me.txtHwFwHead.MaxLength = 55
        Me.txtHwFwHead.Name = "txtHwFwHead"
        Me.txtHwFwHead.ReadOnly = True
        Me.txtHwFwHead.Size = New System.Drawing.Size(100, 20)
        Me.txtHwFwHead.TabIndex = 81
        '
        'lblSerialeHead
        '
        Me.lblSerialeHead.AutoSize = True
        Me.lblSerialeHead.Location = New System.Drawing.Point(6, 16)
        Me.lblSerialeHead.Name = "lblSerialeHead"
        Me.lblSerialeHead.Size = New System.Drawing.Size(39, 13)
        Me.lblSerialeHead.TabIndex = 80
        Me.lblSerialeHead.Text = "Seriale"
        '
        'txtSerialeHead
        '
        Me.txtSerialeHead.Location = New System.Drawing.Point(3, 33)
        Me.txtSerialeHead.MaxLength = 55
        Me.txtSerialeHead.Name = "txtSerialeHead"
        Me.txtSerialeHead.ReadOnly = True
        Me.txtSerialeHead.Size = New System.Drawing.Size(100, 20)
        Me.txtSerialeHead.TabIndex = 79
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(648, 203)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(131, 23)
        Me.Button1.TabIndex = 126
        Me.Button1.Text = "TEST"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdOpen
        '
        Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpen.Image = Global.DorveNia.My.Resources.Resources.folder_red
        Me.cmdOpen.Location = New System.Drawing.Point(630, 37)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(27, 25)
        Me.cmdOpen.TabIndex = 125
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'cmdSalva
        '
        Me.cmdSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalva.Image = Global.DorveNia.My.Resources.Resources.filesave
        Me.cmdSalva.Location = New System.Drawing.Point(663, 37)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Size = New System.Drawing.Size(28, 25)
        Me.cmdSalva.TabIndex = 124
        Me.cmdSalva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalva.UseVisualStyleBackColor = True
        '
        'cmdAccediJs
        '
        Me.cmdAccediJs.Location = New System.Drawing.Point(680, 89)
        Me.cmdAccediJs.Name = "cmdAccediJs"
        Me.cmdAccediJs.Size = New System.Drawing.Size(103, 23)
        Me.cmdAccediJs.TabIndex = 123
        Me.cmdAccediJs.Text = "Accedi a JsWeb"
        Me.cmdAccediJs.UseVisualStyleBackColor = True
        '
        'imgUser
        '
        Me.imgUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgUser.Image = Global.DorveNia.My.Resources.Resources.user_nl
        Me.imgUser.Location = New System.Drawing.Point(731, 37)
        Me.imgUser.Name = "imgUser"
        Me.imgUser.Size = New System.Drawing.Size(25, 25)
        Me.imgUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgUser.TabIndex = 122
        Me.imgUser.TabStop = False
        '
        'cmdCambiaGestore
        '
        Me.cmdCambiaGestore.Location = New System.Drawing.Point(543, 118)
        Me.cmdCambiaGestore.Name = "cmdCambiaGestore"
        Me.cmdCambiaGestore.Size = New System.Drawing.Size(131, 23)
        Me.cmdCambiaGestore.TabIndex = 121
        Me.cmdCambiaGestore.Text = "Cambia codice gestore"
        Me.cmdCambiaGestore.UseVisualStyleBackColor = True
        '
        'cmdLeggiConfigurazione
        '
        Me.cmdLeggiConfigurazione.Location = New System.Drawing.Point(543, 89)
        Me.cmdLeggiConfigurazione.Name = "cmdLeggiConfigurazione"
        Me.cmdLeggiConfigurazione.Size = New System.Drawing.Size(131, 23)
        Me.cmdLeggiConfigurazione.TabIndex = 120
        Me.cmdLeggiConfigurazione.Text = "Leggi configurazione"
        Me.cmdLeggiConfigurazione.UseVisualStyleBackColor = True
        '
        'grpParametriApp
        '
        Me.grpParametriApp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpParametriApp.Controls.Add(Me.lblsec2)
        Me.grpParametriApp.Controls.Add(Me.lblTimeOutRiselezione)
        Me.grpParametriApp.Controls.Add(Me.txtTimeOutRiselezione)
        Me.grpParametriApp.Controls.Add(Me.lblsec1)
        Me.grpParametriApp.Controls.Add(Me.lblTimeOutScelta)
        Me.grpParametriApp.Controls.Add(Me.txtTimeOutScelta)
        Me.grpParametriApp.Location = New System.Drawing.Point(543, 226)
        Me.grpParametriApp.Name = "grpParametriApp"
        Me.grpParametriApp.Size = New System.Drawing.Size(242, 107)
        Me.grpParametriApp.TabIndex = 119
        Me.grpParametriApp.TabStop = False
        Me.grpParametriApp.Text = "Parametri App"
        '
        'lblsec2
        '
        Me.lblsec2.AutoSize = True
        Me.lblsec2.Location = New System.Drawing.Point(51, 76)
        Me.lblsec2.Name = "lblsec2"
        Me.lblsec2.Size = New System.Drawing.Size(36, 13)
        Me.lblsec2.TabIndex = 105
        Me.lblsec2.Text = "( sec )"
        '
        'lblTimeOutRiselezione
        '
        Me.lblTimeOutRiselezione.AutoSize = True
        Me.lblTimeOutRiselezione.Location = New System.Drawing.Point(6, 56)
        Me.lblTimeOutRiselezione.Name = "lblTimeOutRiselezione"
        Me.lblTimeOutRiselezione.Size = New System.Drawing.Size(101, 13)
        Me.lblTimeOutRiselezione.TabIndex = 104
        Me.lblTimeOutRiselezione.Text = "TimeOutRiselezione"
        '
        'txtTimeOutRiselezione
        '
        Me.txtTimeOutRiselezione.Location = New System.Drawing.Point(9, 73)
        Me.txtTimeOutRiselezione.MaxLength = 3
        Me.txtTimeOutRiselezione.Name = "txtTimeOutRiselezione"
        Me.txtTimeOutRiselezione.Size = New System.Drawing.Size(34, 20)
        Me.txtTimeOutRiselezione.TabIndex = 103
        Me.txtTimeOutRiselezione.Text = "10"
        '
        'lblsec1
        '
        Me.lblsec1.AutoSize = True
        Me.lblsec1.Location = New System.Drawing.Point(51, 36)
        Me.lblsec1.Name = "lblsec1"
        Me.lblsec1.Size = New System.Drawing.Size(36, 13)
        Me.lblsec1.TabIndex = 102
        Me.lblsec1.Text = "( sec )"
        '
        'lblTimeOutScelta
        '
        Me.lblTimeOutScelta.AutoSize = True
        Me.lblTimeOutScelta.Location = New System.Drawing.Point(6, 16)
        Me.lblTimeOutScelta.Name = "lblTimeOutScelta"
        Me.lblTimeOutScelta.Size = New System.Drawing.Size(77, 13)
        Me.lblTimeOutScelta.TabIndex = 101
        Me.lblTimeOutScelta.Text = "TimeOutScelta"
        '
        'txtTimeOutScelta
        '
        Me.txtTimeOutScelta.Location = New System.Drawing.Point(9, 33)
        Me.txtTimeOutScelta.MaxLength = 3
        Me.txtTimeOutScelta.Name = "txtTimeOutScelta"
        Me.txtTimeOutScelta.Size = New System.Drawing.Size(34, 20)
        Me.txtTimeOutScelta.TabIndex = 100
        Me.txtTimeOutScelta.Text = "30"
        '
        'lblHwFwVersion
        '
        Me.lblHwFwVersion.AutoSize = True
        Me.lblHwFwVersion.Location = New System.Drawing.Point(133, 23)
        Me.lblHwFwVersion.Name = "lblHwFwVersion"
        Me.lblHwFwVersion.Size = New System.Drawing.Size(90, 13)
        Me.lblHwFwVersion.TabIndex = 118
        Me.lblHwFwVersion.Text = "Versione Fw - Hw"
        '
        'txtHwFwVersion
        '
        Me.txtHwFwVersion.Location = New System.Drawing.Point(130, 40)
        Me.txtHwFwVersion.MaxLength = 55
        Me.txtHwFwVersion.Name = "txtHwFwVersion"
        Me.txtHwFwVersion.ReadOnly = True
        Me.txtHwFwVersion.Size = New System.Drawing.Size(100, 20)
        Me.txtHwFwVersion.TabIndex = 117
        '
        'lblSeriale
        '
        Me.lblSeriale.AutoSize = True
        Me.lblSeriale.Location = New System.Drawing.Point(11, 23)
        Me.lblSeriale.Name = "lblSeriale"
        Me.lblSeriale.Size = New System.Drawing.Size(39, 13)
        Me.lblSeriale.TabIndex = 116
        Me.lblSeriale.Text = "Seriale"
        '
        'txtSeriale
        '
        Me.txtSeriale.Location = New System.Drawing.Point(8, 40)
        Me.txtSeriale.MaxLength = 55
        Me.txtSeriale.Name = "txtSeriale"
        Me.txtSeriale.ReadOnly = True
        Me.txtSeriale.Size = New System.Drawing.Size(116, 20)
        Me.txtSeriale.TabIndex = 115
        '
        'grpEva
        '
        Me.grpEva.Controls.Add(Me.chkDisableEVABT)
        Me.grpEva.Controls.Add(Me.grpIrda)
        Me.grpEva.Location = New System.Drawing.Point(267, 116)
        Me.grpEva.Name = "grpEva"
        Me.grpEva.Size = New System.Drawing.Size(270, 111)
        Me.grpEva.TabIndex = 114
        Me.grpEva.TabStop = False
        Me.grpEva.Text = "Rilevazione Dati"
        '
        'chkDisableEVABT
        '
        Me.chkDisableEVABT.AutoSize = True
        Me.chkDisableEVABT.Location = New System.Drawing.Point(10, 86)
        Me.chkDisableEVABT.Name = "chkDisableEVABT"
        Me.chkDisableEVABT.Size = New System.Drawing.Size(142, 17)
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
        Me.grpIrda.Location = New System.Drawing.Point(10, 15)
        Me.grpIrda.Name = "grpIrda"
        Me.grpIrda.Size = New System.Drawing.Size(253, 66)
        Me.grpIrda.TabIndex = 79
        Me.grpIrda.TabStop = False
        Me.grpIrda.Text = "IrDa"
        '
        'lblIrDaPassword
        '
        Me.lblIrDaPassword.AutoSize = True
        Me.lblIrDaPassword.Location = New System.Drawing.Point(113, 42)
        Me.lblIrDaPassword.Name = "lblIrDaPassword"
        Me.lblIrDaPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblIrDaPassword.TabIndex = 80
        Me.lblIrDaPassword.Text = "Password"
        '
        'txtJsIrdaPassword
        '
        Me.txtJsIrdaPassword.Location = New System.Drawing.Point(172, 39)
        Me.txtJsIrdaPassword.MaxLength = 5
        Me.txtJsIrdaPassword.Name = "txtJsIrdaPassword"
        Me.txtJsIrdaPassword.Size = New System.Drawing.Size(48, 20)
        Me.txtJsIrdaPassword.TabIndex = 78
        Me.txtJsIrdaPassword.Text = "0"
        '
        'lblIrdaSecurity
        '
        Me.lblIrdaSecurity.AutoSize = True
        Me.lblIrdaSecurity.Location = New System.Drawing.Point(4, 42)
        Me.lblIrdaSecurity.Name = "lblIrdaSecurity"
        Me.lblIrdaSecurity.Size = New System.Drawing.Size(45, 13)
        Me.lblIrdaSecurity.TabIndex = 78
        Me.lblIrdaSecurity.Text = "Security"
        '
        'txtJsIrdaSecurity
        '
        Me.txtJsIrdaSecurity.Location = New System.Drawing.Point(55, 39)
        Me.txtJsIrdaSecurity.MaxLength = 5
        Me.txtJsIrdaSecurity.Name = "txtJsIrdaSecurity"
        Me.txtJsIrdaSecurity.Size = New System.Drawing.Size(48, 20)
        Me.txtJsIrdaSecurity.TabIndex = 77
        Me.txtJsIrdaSecurity.Text = "0"
        '
        'chkDisableIrDa
        '
        Me.chkDisableIrDa.AutoSize = True
        Me.chkDisableIrDa.Location = New System.Drawing.Point(6, 16)
        Me.chkDisableIrDa.Name = "chkDisableIrDa"
        Me.chkDisableIrDa.Size = New System.Drawing.Size(117, 17)
        Me.chkDisableIrDa.TabIndex = 75
        Me.chkDisableIrDa.Text = "Disabilita audit IrDa"
        Me.chkDisableIrDa.UseVisualStyleBackColor = True
        '
        'grpCashless
        '
        Me.grpCashless.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpCashless.Controls.Add(Me.cmbGruppoBT)
        Me.grpCashless.Controls.Add(Me.chkEnableBTUser)
        Me.grpCashless.Controls.Add(Me.cmbGruppoBattesimoChiavi)
        Me.grpCashless.Controls.Add(Me.chkAbilitaCreazioneChiaviUtente)
        Me.grpCashless.Controls.Add(Me.lblJsMaxTagValue)
        Me.grpCashless.Controls.Add(Me.txtMaxValueTag)
        Me.grpCashless.Location = New System.Drawing.Point(267, 226)
        Me.grpCashless.Name = "grpCashless"
        Me.grpCashless.Size = New System.Drawing.Size(270, 107)
        Me.grpCashless.TabIndex = 113
        Me.grpCashless.TabStop = False
        Me.grpCashless.Text = "grpCashless"
        '
        'cmbGruppoBT
        '
        Me.cmbGruppoBT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppoBT.DropDownWidth = 180
        Me.cmbGruppoBT.Enabled = False
        Me.cmbGruppoBT.FormattingEnabled = True
        Me.cmbGruppoBT.Location = New System.Drawing.Point(145, 66)
        Me.cmbGruppoBT.Name = "cmbGruppoBT"
        Me.cmbGruppoBT.Size = New System.Drawing.Size(102, 21)
        Me.cmbGruppoBT.TabIndex = 79
        '
        'chkEnableBTUser
        '
        Me.chkEnableBTUser.AutoSize = True
        Me.chkEnableBTUser.Location = New System.Drawing.Point(6, 68)
        Me.chkEnableBTUser.Name = "chkEnableBTUser"
        Me.chkEnableBTUser.Size = New System.Drawing.Size(88, 17)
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
        Me.cmbGruppoBattesimoChiavi.Location = New System.Drawing.Point(145, 39)
        Me.cmbGruppoBattesimoChiavi.Name = "cmbGruppoBattesimoChiavi"
        Me.cmbGruppoBattesimoChiavi.Size = New System.Drawing.Size(102, 21)
        Me.cmbGruppoBattesimoChiavi.TabIndex = 76
        '
        'chkAbilitaCreazioneChiaviUtente
        '
        Me.chkAbilitaCreazioneChiaviUtente.AutoSize = True
        Me.chkAbilitaCreazioneChiaviUtente.Location = New System.Drawing.Point(6, 41)
        Me.chkAbilitaCreazioneChiaviUtente.Name = "chkAbilitaCreazioneChiaviUtente"
        Me.chkAbilitaCreazioneChiaviUtente.Size = New System.Drawing.Size(133, 17)
        Me.chkAbilitaCreazioneChiaviUtente.TabIndex = 75
        Me.chkAbilitaCreazioneChiaviUtente.Text = "Abilita battesimo chiavi"
        Me.chkAbilitaCreazioneChiaviUtente.UseVisualStyleBackColor = True
        '
        'lblJsMaxTagValue
        '
        Me.lblJsMaxTagValue.AutoSize = True
        Me.lblJsMaxTagValue.Location = New System.Drawing.Point(6, 16)
        Me.lblJsMaxTagValue.Name = "lblJsMaxTagValue"
        Me.lblJsMaxTagValue.Size = New System.Drawing.Size(93, 13)
        Me.lblJsMaxTagValue.TabIndex = 74
        Me.lblJsMaxTagValue.Text = "lblJsMaxTagValue"
        '
        'txtMaxValueTag
        '
        Me.txtMaxValueTag.Location = New System.Drawing.Point(145, 13)
        Me.txtMaxValueTag.MaxLength = 100
        Me.txtMaxValueTag.Name = "txtMaxValueTag"
        Me.txtMaxValueTag.Size = New System.Drawing.Size(48, 20)
        Me.txtMaxValueTag.TabIndex = 73
        Me.txtMaxValueTag.Text = "0,00"
        '
        'lblJsNdecimali
        '
        Me.lblJsNdecimali.AutoSize = True
        Me.lblJsNdecimali.Location = New System.Drawing.Point(414, 23)
        Me.lblJsNdecimali.Name = "lblJsNdecimali"
        Me.lblJsNdecimali.Size = New System.Drawing.Size(73, 13)
        Me.lblJsNdecimali.TabIndex = 112
        Me.lblJsNdecimali.Text = "lblJsNdecimali"
        '
        'txtJsNDecimali
        '
        Me.txtJsNDecimali.Location = New System.Drawing.Point(429, 40)
        Me.txtJsNDecimali.MaxLength = 1
        Me.txtJsNDecimali.Name = "txtJsNDecimali"
        Me.txtJsNDecimali.Size = New System.Drawing.Size(34, 20)
        Me.txtJsNDecimali.TabIndex = 106
        Me.txtJsNDecimali.Text = "0"
        '
        'grpPrezzi
        '
        Me.grpPrezzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpPrezzi.Controls.Add(Me.chkJsVisualizzaPrezzi)
        Me.grpPrezzi.Controls.Add(Me.cmdModificaFasce)
        Me.grpPrezzi.Controls.Add(Me.lblJsNFasce)
        Me.grpPrezzi.Controls.Add(Me.txtNFasce)
        Me.grpPrezzi.Location = New System.Drawing.Point(5, 177)
        Me.grpPrezzi.Name = "grpPrezzi"
        Me.grpPrezzi.Size = New System.Drawing.Size(256, 109)
        Me.grpPrezzi.TabIndex = 111
        Me.grpPrezzi.TabStop = False
        Me.grpPrezzi.Text = "grpPrezzi"
        '
        'chkJsVisualizzaPrezzi
        '
        Me.chkJsVisualizzaPrezzi.AutoSize = True
        Me.chkJsVisualizzaPrezzi.Checked = True
        Me.chkJsVisualizzaPrezzi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJsVisualizzaPrezzi.Location = New System.Drawing.Point(9, 59)
        Me.chkJsVisualizzaPrezzi.Name = "chkJsVisualizzaPrezzi"
        Me.chkJsVisualizzaPrezzi.Size = New System.Drawing.Size(102, 17)
        Me.chkJsVisualizzaPrezzi.TabIndex = 70
        Me.chkJsVisualizzaPrezzi.Text = "Visualizza prezzi"
        Me.chkJsVisualizzaPrezzi.UseVisualStyleBackColor = True
        Me.chkJsVisualizzaPrezzi.Visible = False
        '
        'cmdModificaFasce
        '
        Me.cmdModificaFasce.Location = New System.Drawing.Point(49, 30)
        Me.cmdModificaFasce.Name = "cmdModificaFasce"
        Me.cmdModificaFasce.Size = New System.Drawing.Size(92, 23)
        Me.cmdModificaFasce.TabIndex = 69
        Me.cmdModificaFasce.Text = "Valori Fasce"
        Me.cmdModificaFasce.UseVisualStyleBackColor = True
        '
        'lblJsNFasce
        '
        Me.lblJsNFasce.AutoSize = True
        Me.lblJsNFasce.Location = New System.Drawing.Point(6, 16)
        Me.lblJsNFasce.Name = "lblJsNFasce"
        Me.lblJsNFasce.Size = New System.Drawing.Size(64, 13)
        Me.lblJsNFasce.TabIndex = 68
        Me.lblJsNFasce.Text = "lblJsNFasce"
        '
        'txtNFasce
        '
        Me.txtNFasce.Location = New System.Drawing.Point(9, 32)
        Me.txtNFasce.MaxLength = 5
        Me.txtNFasce.Name = "txtNFasce"
        Me.txtNFasce.Size = New System.Drawing.Size(34, 20)
        Me.txtNFasce.TabIndex = 67
        Me.txtNFasce.Text = "80"
        '
        'lblJsGruppo
        '
        Me.lblJsGruppo.AutoSize = True
        Me.lblJsGruppo.Location = New System.Drawing.Point(347, 23)
        Me.lblJsGruppo.Name = "lblJsGruppo"
        Me.lblJsGruppo.Size = New System.Drawing.Size(62, 13)
        Me.lblJsGruppo.TabIndex = 110
        Me.lblJsGruppo.Text = "lblJsGruppo"
        '
        'txtJsGruppo
        '
        Me.txtJsGruppo.Location = New System.Drawing.Point(347, 40)
        Me.txtJsGruppo.MaxLength = 3
        Me.txtJsGruppo.Name = "txtJsGruppo"
        Me.txtJsGruppo.Size = New System.Drawing.Size(60, 20)
        Me.txtJsGruppo.TabIndex = 105
        Me.txtJsGruppo.Text = "0"
        '
        'grpjsSistema
        '
        Me.grpjsSistema.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpjsSistema.Controls.Add(Me.chkAbilitaValidatore)
        Me.grpjsSistema.Controls.Add(Me.chkJsDisableSound)
        Me.grpjsSistema.Controls.Add(Me.chkJsDisableChange)
        Me.grpjsSistema.Controls.Add(Me.cmbJsProtocollo)
        Me.grpjsSistema.Controls.Add(Me.lblJsProtocollo)
        Me.grpjsSistema.Location = New System.Drawing.Point(5, 83)
        Me.grpjsSistema.Name = "grpjsSistema"
        Me.grpjsSistema.Size = New System.Drawing.Size(256, 118)
        Me.grpjsSistema.TabIndex = 109
        Me.grpjsSistema.TabStop = False
        Me.grpjsSistema.Text = "grpjsSistema"
        '
        'chkAbilitaValidatore
        '
        Me.chkAbilitaValidatore.AutoSize = True
        Me.chkAbilitaValidatore.Location = New System.Drawing.Point(154, 71)
        Me.chkAbilitaValidatore.Name = "chkAbilitaValidatore"
        Me.chkAbilitaValidatore.Size = New System.Drawing.Size(104, 17)
        Me.chkAbilitaValidatore.TabIndex = 75
        Me.chkAbilitaValidatore.Text = "Abilita Validatore"
        Me.chkAbilitaValidatore.UseVisualStyleBackColor = True
        '
        'chkJsDisableSound
        '
        Me.chkJsDisableSound.AutoSize = True
        Me.chkJsDisableSound.Location = New System.Drawing.Point(9, 71)
        Me.chkJsDisableSound.Name = "chkJsDisableSound"
        Me.chkJsDisableSound.Size = New System.Drawing.Size(96, 17)
        Me.chkJsDisableSound.TabIndex = 74
        Me.chkJsDisableSound.Text = "Disabilita suoni"
        Me.chkJsDisableSound.UseVisualStyleBackColor = True
        '
        'chkJsDisableChange
        '
        Me.chkJsDisableChange.AutoSize = True
        Me.chkJsDisableChange.Location = New System.Drawing.Point(9, 56)
        Me.chkJsDisableChange.Name = "chkJsDisableChange"
        Me.chkJsDisableChange.Size = New System.Drawing.Size(94, 17)
        Me.chkJsDisableChange.TabIndex = 72
        Me.chkJsDisableChange.Text = "Disabilita resto"
        Me.chkJsDisableChange.UseVisualStyleBackColor = True
        '
        'cmbJsProtocollo
        '
        Me.cmbJsProtocollo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJsProtocollo.DropDownWidth = 180
        Me.cmbJsProtocollo.FormattingEnabled = True
        Me.cmbJsProtocollo.Location = New System.Drawing.Point(9, 32)
        Me.cmbJsProtocollo.Name = "cmbJsProtocollo"
        Me.cmbJsProtocollo.Size = New System.Drawing.Size(116, 21)
        Me.cmbJsProtocollo.TabIndex = 65
        '
        'lblJsProtocollo
        '
        Me.lblJsProtocollo.AutoSize = True
        Me.lblJsProtocollo.Location = New System.Drawing.Point(6, 16)
        Me.lblJsProtocollo.Name = "lblJsProtocollo"
        Me.lblJsProtocollo.Size = New System.Drawing.Size(74, 13)
        Me.lblJsProtocollo.TabIndex = 64
        Me.lblJsProtocollo.Text = "lblJsProtocollo"
        '
        'lblJsCodice
        '
        Me.lblJsCodice.AutoSize = True
        Me.lblJsCodice.Location = New System.Drawing.Point(236, 23)
        Me.lblJsCodice.Name = "lblJsCodice"
        Me.lblJsCodice.Size = New System.Drawing.Size(60, 13)
        Me.lblJsCodice.TabIndex = 108
        Me.lblJsCodice.Text = "lblJsCodice"
        '
        'txtJsCodice
        '
        Me.txtJsCodice.Location = New System.Drawing.Point(236, 40)
        Me.txtJsCodice.MaxLength = 8
        Me.txtJsCodice.Name = "txtJsCodice"
        Me.txtJsCodice.Size = New System.Drawing.Size(100, 20)
        Me.txtJsCodice.TabIndex = 104
        '
        'pctUsb
        '
        Me.pctUsb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctUsb.Image = Global.DorveNia.My.Resources.Resources.NO_USB24
        Me.pctUsb.Location = New System.Drawing.Point(762, 37)
        Me.pctUsb.Name = "pctUsb"
        Me.pctUsb.Size = New System.Drawing.Size(25, 25)
        Me.pctUsb.TabIndex = 107
        Me.pctUsb.TabStop = False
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
        'JsSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblNomeGestore)
        Me.Controls.Add(Me.txtNomeGestore)
        Me.Controls.Add(Me.lblDescrizioneDA)
        Me.Controls.Add(Me.txtDescrizioneDA)
        Me.Controls.Add(Me.lblMonetaBase)
        Me.Controls.Add(Me.txtJsMonetaBase)
        Me.Controls.Add(Me.cmdNuovo)
        Me.Controls.Add(Me.pnlName)
        Me.Controls.Add(Me.cmdSaveas)
        Me.Controls.Add(Me.cmdMostraDatiDebug)
        Me.Controls.Add(Me.cmdLeggiInfo)
        Me.Controls.Add(Me.cmdAggiornaFw)
        Me.Controls.Add(Me.lblNewFwInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.cmdAccediJs)
        Me.Controls.Add(Me.imgUser)
        Me.Controls.Add(Me.cmdCambiaGestore)
        Me.Controls.Add(Me.cmdLeggiConfigurazione)
        Me.Controls.Add(Me.grpParametriApp)
        Me.Controls.Add(Me.lblHwFwVersion)
        Me.Controls.Add(Me.txtHwFwVersion)
        Me.Controls.Add(Me.lblSeriale)
        Me.Controls.Add(Me.txtSeriale)
        Me.Controls.Add(Me.grpEva)
        Me.Controls.Add(Me.grpCashless)
        Me.Controls.Add(Me.lblJsNdecimali)
        Me.Controls.Add(Me.txtJsNDecimali)
        Me.Controls.Add(Me.grpPrezzi)
        Me.Controls.Add(Me.lblJsGruppo)
        Me.Controls.Add(Me.txtJsGruppo)
        Me.Controls.Add(Me.grpjsSistema)
        Me.Controls.Add(Me.lblJsCodice)
        Me.Controls.Add(Me.txtJsCodice)
        Me.Controls.Add(Me.pctUsb)
        Me.Name = "JsSetup"
        Me.Size = New System.Drawing.Size(791, 336)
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNomeGestore As System.Windows.Forms.Label
    Friend WithEvents txtNomeGestore As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizioneDA As System.Windows.Forms.Label
    Friend WithEvents txtDescrizioneDA As System.Windows.Forms.TextBox
    Friend WithEvents lblMonetaBase As System.Windows.Forms.Label
    Friend WithEvents txtJsMonetaBase As System.Windows.Forms.TextBox
    Friend WithEvents cmdNuovo As System.Windows.Forms.Button
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents lblFileNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents cmdSaveas As System.Windows.Forms.Button
    Friend WithEvents cmdMostraDatiDebug As System.Windows.Forms.Button
    Friend WithEvents cmdLeggiInfo As System.Windows.Forms.Button
    Friend WithEvents cmdAggiornaFw As System.Windows.Forms.Button
    Friend WithEvents lblNewFwInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblHwFwVersionHead As System.Windows.Forms.Label
    Friend WithEvents txtHwFwHead As System.Windows.Forms.TextBox
    Friend WithEvents lblSerialeHead As System.Windows.Forms.Label
    Friend WithEvents txtSerialeHead As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdSalva As System.Windows.Forms.Button
    Friend WithEvents cmdAccediJs As System.Windows.Forms.Button
    Friend WithEvents imgUser As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCambiaGestore As System.Windows.Forms.Button
    Friend WithEvents cmdLeggiConfigurazione As System.Windows.Forms.Button
    Friend WithEvents grpParametriApp As System.Windows.Forms.GroupBox
    Friend WithEvents lblsec2 As System.Windows.Forms.Label
    Friend WithEvents lblTimeOutRiselezione As System.Windows.Forms.Label
    Friend WithEvents txtTimeOutRiselezione As System.Windows.Forms.TextBox
    Friend WithEvents lblsec1 As System.Windows.Forms.Label
    Friend WithEvents lblTimeOutScelta As System.Windows.Forms.Label
    Friend WithEvents txtTimeOutScelta As System.Windows.Forms.TextBox
    Friend WithEvents lblHwFwVersion As System.Windows.Forms.Label
    Friend WithEvents txtHwFwVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblSeriale As System.Windows.Forms.Label
    Friend WithEvents txtSeriale As System.Windows.Forms.TextBox
    Friend WithEvents grpEva As System.Windows.Forms.GroupBox
    Friend WithEvents chkDisableEVABT As System.Windows.Forms.CheckBox
    Friend WithEvents grpIrda As System.Windows.Forms.GroupBox
    Friend WithEvents lblIrDaPassword As System.Windows.Forms.Label
    Friend WithEvents txtJsIrdaPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblIrdaSecurity As System.Windows.Forms.Label
    Friend WithEvents txtJsIrdaSecurity As System.Windows.Forms.TextBox
    Friend WithEvents chkDisableIrDa As System.Windows.Forms.CheckBox
    Friend WithEvents grpCashless As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGruppoBT As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnableBTUser As System.Windows.Forms.CheckBox
    Friend WithEvents cmbGruppoBattesimoChiavi As System.Windows.Forms.ComboBox
    Friend WithEvents chkAbilitaCreazioneChiaviUtente As System.Windows.Forms.CheckBox
    Friend WithEvents lblJsMaxTagValue As System.Windows.Forms.Label
    Friend WithEvents txtMaxValueTag As System.Windows.Forms.TextBox
    Friend WithEvents lblJsNdecimali As System.Windows.Forms.Label
    Friend WithEvents txtJsNDecimali As System.Windows.Forms.TextBox
    Friend WithEvents grpPrezzi As System.Windows.Forms.GroupBox
    Friend WithEvents chkJsVisualizzaPrezzi As System.Windows.Forms.CheckBox
    Friend WithEvents cmdModificaFasce As System.Windows.Forms.Button
    Friend WithEvents lblJsNFasce As System.Windows.Forms.Label
    Friend WithEvents txtNFasce As System.Windows.Forms.TextBox
    Friend WithEvents lblJsGruppo As System.Windows.Forms.Label
    Friend WithEvents txtJsGruppo As System.Windows.Forms.TextBox
    Friend WithEvents grpjsSistema As System.Windows.Forms.GroupBox
    Friend WithEvents chkAbilitaValidatore As System.Windows.Forms.CheckBox
    Friend WithEvents chkJsDisableSound As System.Windows.Forms.CheckBox
    Friend WithEvents chkJsDisableChange As System.Windows.Forms.CheckBox
    Friend WithEvents cmbJsProtocollo As System.Windows.Forms.ComboBox
    Friend WithEvents lblJsProtocollo As System.Windows.Forms.Label
    Friend WithEvents lblJsCodice As System.Windows.Forms.Label
    Friend WithEvents txtJsCodice As System.Windows.Forms.TextBox
    Friend WithEvents pctUsb As System.Windows.Forms.PictureBox
    Private WithEvents tmrConnection As System.Windows.Forms.Timer
    Private WithEvents toolTipSalva As System.Windows.Forms.ToolTip
    Private WithEvents toolTipApri As System.Windows.Forms.ToolTip
    Public WithEvents ToolTipUtenteJs As System.Windows.Forms.ToolTip
    Private WithEvents ToolTipSaveas As System.Windows.Forms.ToolTip
    Private WithEvents ToolTipNuovo As System.Windows.Forms.ToolTip

End Class
