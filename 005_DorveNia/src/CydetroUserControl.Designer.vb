Partial Class Cydetro
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.grpConfigurazione = New System.Windows.Forms.GroupBox()
        Me.btnAnnullaProfilo = New System.Windows.Forms.Button()
        Me.btnConfermaProfilo = New System.Windows.Forms.Button()
        Me.txtNomeProfilo = New System.Windows.Forms.TextBox()
        Me.lblDescrizioneProfilo = New System.Windows.Forms.Label()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.lblProfilo = New System.Windows.Forms.Label()
        Me.lblNomeProfilo = New System.Windows.Forms.Label()
        Me.cmdElimina = New System.Windows.Forms.Button()
        Me.cmdAggiungi = New System.Windows.Forms.Button()
        Me.toolTipSalva = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipApri = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipEsporta = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipElimina = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpModalita = New System.Windows.Forms.GroupBox()
        Me.imgUser = New System.Windows.Forms.PictureBox()
        Me.rdoAutonomo_iVending = New System.Windows.Forms.RadioButton()
        Me.cmdAccedi = New System.Windows.Forms.Button()
        Me.rdoServer = New System.Windows.Forms.RadioButton()
        Me.rdoClient = New System.Windows.Forms.RadioButton()
        Me.grpDeconto = New System.Windows.Forms.GroupBox()
        Me.grpNumeriDeconto = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbPrefissoAzzeramento = New System.Windows.Forms.ComboBox()
        Me.cmbPrefissoSottoscorta = New System.Windows.Forms.ComboBox()
        Me.cmbPrefissoRicarica = New System.Windows.Forms.ComboBox()
        Me.numValoreSottoscorta = New System.Windows.Forms.NumericUpDown()
        Me.numValoreRicarica = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumSottoscorta = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNumAzzeramento = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumRicarica = New System.Windows.Forms.TextBox()
        Me.chkAbilitaDeconto = New System.Windows.Forms.CheckBox()
        Me.grpParametri = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.valCUT = New System.Windows.Forms.NumericUpDown()
        Me.chkCUT = New System.Windows.Forms.CheckBox()
        Me.txtCodiceMacchina = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.numAntibump = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grpInfodevice = New System.Windows.Forms.GroupBox()
        Me.lblModello = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblAzzeramenti = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdHardReset = New System.Windows.Forms.Button()
        Me.cmdAggiornaFW = New System.Windows.Forms.Button()
        Me.cmdAzzeraContatori = New System.Windows.Forms.Button()
        Me.cmdResetGestore = New System.Windows.Forms.Button()
        Me.cmdAzzeraDeconto = New System.Windows.Forms.Button()
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblFW = New System.Windows.Forms.Label()
        Me.lblErogazioni = New System.Windows.Forms.Label()
        Me.lbldeconto = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdTestSIM = New System.Windows.Forms.Button()
        Me.grpStatistiche = New System.Windows.Forms.GroupBox()
        Me.cmbPrefissoStatistiche = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNumStatistiche = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.chkAbilitaStatistiche = New System.Windows.Forms.CheckBox()
        Me.pnlAlertProgramming = New System.Windows.Forms.Panel()
        Me.pgbInprogrammazione = New System.Windows.Forms.ProgressBar()
        Me.lblInProgrammazione = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnLeggi = New System.Windows.Forms.Button()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.pctUsb = New System.Windows.Forms.PictureBox()
        Me.grpConfigurazione.SuspendLayout()
        Me.grpModalita.SuspendLayout()
        CType(Me.imgUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeconto.SuspendLayout()
        Me.grpNumeriDeconto.SuspendLayout()
        CType(Me.numValoreSottoscorta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numValoreRicarica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpParametri.SuspendLayout()
        CType(Me.valCUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAntibump, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfodevice.SuspendLayout()
        Me.grpStatistiche.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAlertProgramming.SuspendLayout()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrConnection
        '
        Me.tmrConnection.Interval = 1000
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
        Me.grpConfigurazione.Controls.Add(Me.lblProfilo)
        Me.grpConfigurazione.Controls.Add(Me.lblNomeProfilo)
        Me.grpConfigurazione.Controls.Add(Me.cmdElimina)
        Me.grpConfigurazione.Controls.Add(Me.cmdAggiungi)
        Me.grpConfigurazione.Enabled = False
        Me.grpConfigurazione.Location = New System.Drawing.Point(6, 3)
        Me.grpConfigurazione.Name = "grpConfigurazione"
        Me.grpConfigurazione.Size = New System.Drawing.Size(763, 69)
        Me.grpConfigurazione.TabIndex = 34
        Me.grpConfigurazione.TabStop = False
        Me.grpConfigurazione.Text = "Salva Configurazione"
        '
        'btnAnnullaProfilo
        '
        Me.btnAnnullaProfilo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnullaProfilo.Location = New System.Drawing.Point(682, 15)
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
        Me.btnConfermaProfilo.Location = New System.Drawing.Point(601, 15)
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
        Me.txtNomeProfilo.Size = New System.Drawing.Size(474, 20)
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
        Me.cmdOpen.Location = New System.Drawing.Point(629, 40)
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
        Me.cmdExport.Location = New System.Drawing.Point(730, 40)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(27, 25)
        Me.cmdExport.TabIndex = 20
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'lblProfilo
        '
        Me.lblProfilo.AutoSize = True
        Me.lblProfilo.Location = New System.Drawing.Point(107, 43)
        Me.lblProfilo.Name = "lblProfilo"
        Me.lblProfilo.Size = New System.Drawing.Size(22, 13)
        Me.lblProfilo.TabIndex = 19
        Me.lblProfilo.Text = "....."
        '
        'lblNomeProfilo
        '
        Me.lblNomeProfilo.AutoSize = True
        Me.lblNomeProfilo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeProfilo.Location = New System.Drawing.Point(7, 43)
        Me.lblNomeProfilo.Name = "lblNomeProfilo"
        Me.lblNomeProfilo.Size = New System.Drawing.Size(103, 13)
        Me.lblNomeProfilo.TabIndex = 18
        Me.lblNomeProfilo.Text = "Configurazione : "
        '
        'cmdElimina
        '
        Me.cmdElimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdElimina.Enabled = False
        Me.cmdElimina.Image = My.Resources.Resources.button_cancel
        Me.cmdElimina.Location = New System.Drawing.Point(696, 40)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(28, 25)
        Me.cmdElimina.TabIndex = 17
        Me.cmdElimina.UseVisualStyleBackColor = True
        '
        'cmdAggiungi
        '
        Me.cmdAggiungi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAggiungi.Image = My.Resources.Resources.filesave
        Me.cmdAggiungi.Location = New System.Drawing.Point(662, 40)
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.Size = New System.Drawing.Size(28, 25)
        Me.cmdAggiungi.TabIndex = 16
        Me.cmdAggiungi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAggiungi.UseVisualStyleBackColor = True
        '
        'toolTipSalva
        '
        Me.toolTipSalva.IsBalloon = True
        '
        'toolTipApri
        '
        Me.toolTipApri.IsBalloon = True
        '
        'toolTipEsporta
        '
        Me.toolTipEsporta.IsBalloon = True
        '
        'toolTipElimina
        '
        Me.toolTipElimina.IsBalloon = True
        '
        'grpModalita
        '
        Me.grpModalita.Controls.Add(Me.imgUser)
        Me.grpModalita.Controls.Add(Me.rdoAutonomo_iVending)
        Me.grpModalita.Controls.Add(Me.cmdAccedi)
        Me.grpModalita.Controls.Add(Me.rdoServer)
        Me.grpModalita.Controls.Add(Me.rdoClient)
        Me.grpModalita.Enabled = False
        Me.grpModalita.Location = New System.Drawing.Point(6, 72)
        Me.grpModalita.Name = "grpModalita"
        Me.grpModalita.Size = New System.Drawing.Size(299, 93)
        Me.grpModalita.TabIndex = 35
        Me.grpModalita.TabStop = False
        Me.grpModalita.Text = "Modalità di funzionamento"
        '
        'imgUser
        '
        Me.imgUser.Image = My.Resources.Resources.user_nl
        Me.imgUser.Location = New System.Drawing.Point(235, 12)
        Me.imgUser.Name = "imgUser"
        Me.imgUser.Size = New System.Drawing.Size(58, 58)
        Me.imgUser.TabIndex = 43
        Me.imgUser.TabStop = False
        '
        'rdoAutonomo_iVending
        '
        Me.rdoAutonomo_iVending.AutoSize = True
        Me.rdoAutonomo_iVending.Location = New System.Drawing.Point(98, 19)
        Me.rdoAutonomo_iVending.Name = "rdoAutonomo_iVending"
        Me.rdoAutonomo_iVending.Size = New System.Drawing.Size(126, 17)
        Me.rdoAutonomo_iVending.TabIndex = 42
        Me.rdoAutonomo_iVending.Text = "Autonomo + iVending"
        Me.rdoAutonomo_iVending.UseVisualStyleBackColor = True
        Me.rdoAutonomo_iVending.Visible = False
        '
        'cmdAccedi
        '
        Me.cmdAccedi.Image = My.Resources.Resources.Login16
        Me.cmdAccedi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAccedi.Location = New System.Drawing.Point(132, 41)
        Me.cmdAccedi.Name = "cmdAccedi"
        Me.cmdAccedi.Size = New System.Drawing.Size(88, 24)
        Me.cmdAccedi.TabIndex = 41
        Me.cmdAccedi.Text = "     Accedi"
        Me.cmdAccedi.UseVisualStyleBackColor = True
        '
        'rdoServer
        '
        Me.rdoServer.AutoSize = True
        Me.rdoServer.Checked = True
        Me.rdoServer.Location = New System.Drawing.Point(10, 45)
        Me.rdoServer.Name = "rdoServer"
        Me.rdoServer.Size = New System.Drawing.Size(79, 17)
        Me.rdoServer.TabIndex = 1
        Me.rdoServer.TabStop = True
        Me.rdoServer.Text = "Con portale"
        Me.rdoServer.UseVisualStyleBackColor = True
        '
        'rdoClient
        '
        Me.rdoClient.AutoSize = True
        Me.rdoClient.Location = New System.Drawing.Point(10, 19)
        Me.rdoClient.Name = "rdoClient"
        Me.rdoClient.Size = New System.Drawing.Size(73, 17)
        Me.rdoClient.TabIndex = 0
        Me.rdoClient.Text = "Autonomo"
        Me.rdoClient.UseVisualStyleBackColor = True
        Me.rdoClient.Visible = False
        '
        'grpDeconto
        '
        Me.grpDeconto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeconto.Controls.Add(Me.grpNumeriDeconto)
        Me.grpDeconto.Controls.Add(Me.chkAbilitaDeconto)
        Me.grpDeconto.Enabled = False
        Me.grpDeconto.Location = New System.Drawing.Point(311, 168)
        Me.grpDeconto.Name = "grpDeconto"
        Me.grpDeconto.Size = New System.Drawing.Size(480, 171)
        Me.grpDeconto.TabIndex = 36
        Me.grpDeconto.TabStop = False
        Me.grpDeconto.Text = "Configurazione Deconto"
        '
        'grpNumeriDeconto
        '
        Me.grpNumeriDeconto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNumeriDeconto.Controls.Add(Me.Label22)
        Me.grpNumeriDeconto.Controls.Add(Me.Label19)
        Me.grpNumeriDeconto.Controls.Add(Me.Label17)
        Me.grpNumeriDeconto.Controls.Add(Me.cmbPrefissoAzzeramento)
        Me.grpNumeriDeconto.Controls.Add(Me.cmbPrefissoSottoscorta)
        Me.grpNumeriDeconto.Controls.Add(Me.cmbPrefissoRicarica)
        Me.grpNumeriDeconto.Controls.Add(Me.numValoreSottoscorta)
        Me.grpNumeriDeconto.Controls.Add(Me.numValoreRicarica)
        Me.grpNumeriDeconto.Controls.Add(Me.Label10)
        Me.grpNumeriDeconto.Controls.Add(Me.PictureBox3)
        Me.grpNumeriDeconto.Controls.Add(Me.Label9)
        Me.grpNumeriDeconto.Controls.Add(Me.PictureBox2)
        Me.grpNumeriDeconto.Controls.Add(Me.Label8)
        Me.grpNumeriDeconto.Controls.Add(Me.PictureBox1)
        Me.grpNumeriDeconto.Controls.Add(Me.Label7)
        Me.grpNumeriDeconto.Controls.Add(Me.Label6)
        Me.grpNumeriDeconto.Controls.Add(Me.Label5)
        Me.grpNumeriDeconto.Controls.Add(Me.txtNumSottoscorta)
        Me.grpNumeriDeconto.Controls.Add(Me.Label4)
        Me.grpNumeriDeconto.Controls.Add(Me.txtNumAzzeramento)
        Me.grpNumeriDeconto.Controls.Add(Me.Label3)
        Me.grpNumeriDeconto.Controls.Add(Me.txtNumRicarica)
        Me.grpNumeriDeconto.Location = New System.Drawing.Point(10, 28)
        Me.grpNumeriDeconto.Name = "grpNumeriDeconto"
        Me.grpNumeriDeconto.Size = New System.Drawing.Size(464, 134)
        Me.grpNumeriDeconto.TabIndex = 42
        Me.grpNumeriDeconto.TabStop = False
        Me.grpNumeriDeconto.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 93)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 13)
        Me.Label22.TabIndex = 64
        Me.Label22.Text = "Prefisso"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "Prefisso"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 62
        Me.Label17.Text = "Prefisso"
        '
        'cmbPrefissoAzzeramento
        '
        Me.cmbPrefissoAzzeramento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefissoAzzeramento.DropDownWidth = 180
        Me.cmbPrefissoAzzeramento.FormattingEnabled = True
        Me.cmbPrefissoAzzeramento.Location = New System.Drawing.Point(7, 108)
        Me.cmbPrefissoAzzeramento.Name = "cmbPrefissoAzzeramento"
        Me.cmbPrefissoAzzeramento.Size = New System.Drawing.Size(95, 21)
        Me.cmbPrefissoAzzeramento.TabIndex = 61
        '
        'cmbPrefissoSottoscorta
        '
        Me.cmbPrefissoSottoscorta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefissoSottoscorta.DropDownWidth = 180
        Me.cmbPrefissoSottoscorta.FormattingEnabled = True
        Me.cmbPrefissoSottoscorta.Location = New System.Drawing.Point(7, 68)
        Me.cmbPrefissoSottoscorta.Name = "cmbPrefissoSottoscorta"
        Me.cmbPrefissoSottoscorta.Size = New System.Drawing.Size(95, 21)
        Me.cmbPrefissoSottoscorta.TabIndex = 60
        '
        'cmbPrefissoRicarica
        '
        Me.cmbPrefissoRicarica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefissoRicarica.DropDownWidth = 180
        Me.cmbPrefissoRicarica.FormattingEnabled = True
        Me.cmbPrefissoRicarica.Location = New System.Drawing.Point(7, 27)
        Me.cmbPrefissoRicarica.Name = "cmbPrefissoRicarica"
        Me.cmbPrefissoRicarica.Size = New System.Drawing.Size(95, 21)
        Me.cmbPrefissoRicarica.TabIndex = 59
        '
        'numValoreSottoscorta
        '
        Me.numValoreSottoscorta.Location = New System.Drawing.Point(202, 68)
        Me.numValoreSottoscorta.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.numValoreSottoscorta.Name = "numValoreSottoscorta"
        Me.numValoreSottoscorta.Size = New System.Drawing.Size(52, 20)
        Me.numValoreSottoscorta.TabIndex = 58
        '
        'numValoreRicarica
        '
        Me.numValoreRicarica.Location = New System.Drawing.Point(202, 28)
        Me.numValoreRicarica.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.numValoreRicarica.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numValoreRicarica.Name = "numValoreRicarica"
        Me.numValoreRicarica.Size = New System.Drawing.Size(52, 20)
        Me.numValoreRicarica.TabIndex = 57
        Me.numValoreRicarica.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(291, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(147, 26)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "Numero telefonico autorizzato" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ad azzerare il deconto"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Help_24
        Me.PictureBox3.Location = New System.Drawing.Point(267, 105)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.TabIndex = 55
        Me.PictureBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(291, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(168, 39)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "Valore del sottoscorta e numero" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "di telefono a cui deve chiamare " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "quand" & _
            "o raggiunto ( 0 non abilitato)"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Help_24
        Me.PictureBox2.Location = New System.Drawing.Point(267, 67)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox2.TabIndex = 53
        Me.PictureBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(291, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(159, 39)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Numero telefonico autorizzato a " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ricaricare le consumazioni del " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "valore indicato"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Help_24
        Me.PictureBox1.Location = New System.Drawing.Point(267, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(198, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Val. sottoscorta"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(198, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Valore ricarica"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(103, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Num. Sottoscorta"
        '
        'txtNumSottoscorta
        '
        Me.txtNumSottoscorta.Location = New System.Drawing.Point(106, 68)
        Me.txtNumSottoscorta.Name = "txtNumSottoscorta"
        Me.txtNumSottoscorta.Size = New System.Drawing.Size(89, 20)
        Me.txtNumSottoscorta.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(103, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Num. Azzeramento"
        '
        'txtNumAzzeramento
        '
        Me.txtNumAzzeramento.Location = New System.Drawing.Point(106, 109)
        Me.txtNumAzzeramento.Name = "txtNumAzzeramento"
        Me.txtNumAzzeramento.Size = New System.Drawing.Size(89, 20)
        Me.txtNumAzzeramento.TabIndex = 43
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(103, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Num. ricarica"
        '
        'txtNumRicarica
        '
        Me.txtNumRicarica.Location = New System.Drawing.Point(106, 28)
        Me.txtNumRicarica.Name = "txtNumRicarica"
        Me.txtNumRicarica.Size = New System.Drawing.Size(89, 20)
        Me.txtNumRicarica.TabIndex = 41
        '
        'chkAbilitaDeconto
        '
        Me.chkAbilitaDeconto.AutoSize = True
        Me.chkAbilitaDeconto.Location = New System.Drawing.Point(11, 14)
        Me.chkAbilitaDeconto.Name = "chkAbilitaDeconto"
        Me.chkAbilitaDeconto.Size = New System.Drawing.Size(96, 17)
        Me.chkAbilitaDeconto.TabIndex = 41
        Me.chkAbilitaDeconto.Text = "Abilita deconto"
        Me.chkAbilitaDeconto.UseVisualStyleBackColor = True
        '
        'grpParametri
        '
        Me.grpParametri.Controls.Add(Me.Label2)
        Me.grpParametri.Controls.Add(Me.Label1)
        Me.grpParametri.Controls.Add(Me.valCUT)
        Me.grpParametri.Controls.Add(Me.chkCUT)
        Me.grpParametri.Controls.Add(Me.txtCodiceMacchina)
        Me.grpParametri.Controls.Add(Me.Label12)
        Me.grpParametri.Controls.Add(Me.numAntibump)
        Me.grpParametri.Controls.Add(Me.Label11)
        Me.grpParametri.Enabled = False
        Me.grpParametri.Location = New System.Drawing.Point(6, 168)
        Me.grpParametri.Name = "grpParametri"
        Me.grpParametri.Size = New System.Drawing.Size(299, 72)
        Me.grpParametri.TabIndex = 37
        Me.grpParametri.TabStop = False
        Me.grpParametri.Text = "Parametri generali"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Codice macchina"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(171, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "sec."
        Me.Label1.Visible = False
        '
        'valCUT
        '
        Me.valCUT.Enabled = False
        Me.valCUT.Location = New System.Drawing.Point(116, 64)
        Me.valCUT.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.valCUT.Name = "valCUT"
        Me.valCUT.Size = New System.Drawing.Size(49, 20)
        Me.valCUT.TabIndex = 58
        Me.valCUT.Visible = False
        '
        'chkCUT
        '
        Me.chkCUT.AutoSize = True
        Me.chkCUT.Location = New System.Drawing.Point(8, 67)
        Me.chkCUT.Name = "chkCUT"
        Me.chkCUT.Size = New System.Drawing.Size(79, 17)
        Me.chkCUT.TabIndex = 55
        Me.chkCUT.Text = "Abilita CUT"
        Me.chkCUT.UseVisualStyleBackColor = True
        Me.chkCUT.Visible = False
        '
        'txtCodiceMacchina
        '
        Me.txtCodiceMacchina.Location = New System.Drawing.Point(116, 39)
        Me.txtCodiceMacchina.MaxLength = 8
        Me.txtCodiceMacchina.Name = "txtCodiceMacchina"
        Me.txtCodiceMacchina.Size = New System.Drawing.Size(92, 20)
        Me.txtCodiceMacchina.TabIndex = 53
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(164, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "secondi"
        '
        'numAntibump
        '
        Me.numAntibump.Location = New System.Drawing.Point(116, 15)
        Me.numAntibump.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.numAntibump.Name = "numAntibump"
        Me.numAntibump.Size = New System.Drawing.Size(42, 20)
        Me.numAntibump.TabIndex = 50
        Me.numAntibump.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Antibump"
        '
        'grpInfodevice
        '
        Me.grpInfodevice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInfodevice.Controls.Add(Me.lblModello)
        Me.grpInfodevice.Controls.Add(Me.Label24)
        Me.grpInfodevice.Controls.Add(Me.lblAzzeramenti)
        Me.grpInfodevice.Controls.Add(Me.Label18)
        Me.grpInfodevice.Controls.Add(Me.cmdHardReset)
        Me.grpInfodevice.Controls.Add(Me.cmdAggiornaFW)
        Me.grpInfodevice.Controls.Add(Me.cmdAzzeraContatori)
        Me.grpInfodevice.Controls.Add(Me.cmdResetGestore)
        Me.grpInfodevice.Controls.Add(Me.cmdAzzeraDeconto)
        Me.grpInfodevice.Controls.Add(Me.lblSerial)
        Me.grpInfodevice.Controls.Add(Me.Label15)
        Me.grpInfodevice.Controls.Add(Me.lblFW)
        Me.grpInfodevice.Controls.Add(Me.lblErogazioni)
        Me.grpInfodevice.Controls.Add(Me.lbldeconto)
        Me.grpInfodevice.Controls.Add(Me.Label16)
        Me.grpInfodevice.Controls.Add(Me.Label14)
        Me.grpInfodevice.Controls.Add(Me.Label13)
        Me.grpInfodevice.Enabled = False
        Me.grpInfodevice.Location = New System.Drawing.Point(311, 72)
        Me.grpInfodevice.Name = "grpInfodevice"
        Me.grpInfodevice.Size = New System.Drawing.Size(480, 93)
        Me.grpInfodevice.TabIndex = 38
        Me.grpInfodevice.TabStop = False
        Me.grpInfodevice.Text = "Informazioni dispositivo"
        '
        'lblModello
        '
        Me.lblModello.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModello.AutoSize = True
        Me.lblModello.Location = New System.Drawing.Point(233, 16)
        Me.lblModello.Name = "lblModello"
        Me.lblModello.Size = New System.Drawing.Size(19, 13)
        Me.lblModello.TabIndex = 67
        Me.lblModello.Text = "----"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(184, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(44, 13)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "Modello"
        '
        'lblAzzeramenti
        '
        Me.lblAzzeramenti.AutoSize = True
        Me.lblAzzeramenti.Location = New System.Drawing.Point(126, 58)
        Me.lblAzzeramenti.Name = "lblAzzeramenti"
        Me.lblAzzeramenti.Size = New System.Drawing.Size(19, 13)
        Me.lblAzzeramenti.TabIndex = 65
        Me.lblAzzeramenti.Text = "----"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 60)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 13)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "Azzeramenti"
        '
        'cmdHardReset
        '
        Me.cmdHardReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHardReset.Enabled = False
        Me.cmdHardReset.Location = New System.Drawing.Point(330, 64)
        Me.cmdHardReset.Name = "cmdHardReset"
        Me.cmdHardReset.Size = New System.Drawing.Size(139, 23)
        Me.cmdHardReset.TabIndex = 42
        Me.cmdHardReset.Text = "Hard Reset"
        Me.cmdHardReset.UseVisualStyleBackColor = True
        '
        'cmdAggiornaFW
        '
        Me.cmdAggiornaFW.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAggiornaFW.Location = New System.Drawing.Point(330, 14)
        Me.cmdAggiornaFW.Name = "cmdAggiornaFW"
        Me.cmdAggiornaFW.Size = New System.Drawing.Size(139, 22)
        Me.cmdAggiornaFW.TabIndex = 63
        Me.cmdAggiornaFW.Text = "Aggiorna FW"
        Me.cmdAggiornaFW.UseVisualStyleBackColor = True
        Me.cmdAggiornaFW.Visible = False
        '
        'cmdAzzeraContatori
        '
        Me.cmdAzzeraContatori.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAzzeraContatori.Location = New System.Drawing.Point(177, 39)
        Me.cmdAzzeraContatori.Name = "cmdAzzeraContatori"
        Me.cmdAzzeraContatori.Size = New System.Drawing.Size(147, 23)
        Me.cmdAzzeraContatori.TabIndex = 62
        Me.cmdAzzeraContatori.Text = "Azzera contatori"
        Me.cmdAzzeraContatori.UseVisualStyleBackColor = True
        '
        'cmdResetGestore
        '
        Me.cmdResetGestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResetGestore.Enabled = False
        Me.cmdResetGestore.Location = New System.Drawing.Point(177, 64)
        Me.cmdResetGestore.Name = "cmdResetGestore"
        Me.cmdResetGestore.Size = New System.Drawing.Size(147, 23)
        Me.cmdResetGestore.TabIndex = 40
        Me.cmdResetGestore.Text = "Reset Gestore"
        Me.cmdResetGestore.UseVisualStyleBackColor = True
        '
        'cmdAzzeraDeconto
        '
        Me.cmdAzzeraDeconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAzzeraDeconto.Location = New System.Drawing.Point(330, 39)
        Me.cmdAzzeraDeconto.Name = "cmdAzzeraDeconto"
        Me.cmdAzzeraDeconto.Size = New System.Drawing.Size(139, 23)
        Me.cmdAzzeraDeconto.TabIndex = 61
        Me.cmdAzzeraDeconto.Text = "Azzera deconto"
        Me.cmdAzzeraDeconto.UseVisualStyleBackColor = True
        '
        'lblSerial
        '
        Me.lblSerial.AutoSize = True
        Me.lblSerial.Location = New System.Drawing.Point(126, 16)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(19, 13)
        Me.lblSerial.TabIndex = 60
        Me.lblSerial.Text = "----"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Seriale"
        '
        'lblFW
        '
        Me.lblFW.AutoSize = True
        Me.lblFW.Location = New System.Drawing.Point(126, 74)
        Me.lblFW.Name = "lblFW"
        Me.lblFW.Size = New System.Drawing.Size(19, 13)
        Me.lblFW.TabIndex = 58
        Me.lblFW.Text = "----"
        '
        'lblErogazioni
        '
        Me.lblErogazioni.AutoSize = True
        Me.lblErogazioni.Location = New System.Drawing.Point(126, 44)
        Me.lblErogazioni.Name = "lblErogazioni"
        Me.lblErogazioni.Size = New System.Drawing.Size(19, 13)
        Me.lblErogazioni.TabIndex = 57
        Me.lblErogazioni.Text = "----"
        '
        'lbldeconto
        '
        Me.lbldeconto.AutoSize = True
        Me.lbldeconto.Location = New System.Drawing.Point(126, 30)
        Me.lbldeconto.Name = "lbldeconto"
        Me.lbldeconto.Size = New System.Drawing.Size(19, 13)
        Me.lbldeconto.TabIndex = 56
        Me.lbldeconto.Text = "----"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 13)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Versione HW && FW"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 13)
        Me.Label14.TabIndex = 53
        Me.Label14.Text = "Consumaz. erogate"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "Deconto"
        '
        'cmdTestSIM
        '
        Me.cmdTestSIM.Enabled = False
        Me.cmdTestSIM.Location = New System.Drawing.Point(6, 313)
        Me.cmdTestSIM.Name = "cmdTestSIM"
        Me.cmdTestSIM.Size = New System.Drawing.Size(64, 23)
        Me.cmdTestSIM.TabIndex = 39
        Me.cmdTestSIM.Text = "Test SIM"
        Me.cmdTestSIM.UseVisualStyleBackColor = True
        Me.cmdTestSIM.Visible = False
        '
        'grpStatistiche
        '
        Me.grpStatistiche.Controls.Add(Me.cmbPrefissoStatistiche)
        Me.grpStatistiche.Controls.Add(Me.Label20)
        Me.grpStatistiche.Controls.Add(Me.txtNumStatistiche)
        Me.grpStatistiche.Controls.Add(Me.Label21)
        Me.grpStatistiche.Controls.Add(Me.PictureBox4)
        Me.grpStatistiche.Controls.Add(Me.chkAbilitaStatistiche)
        Me.grpStatistiche.Enabled = False
        Me.grpStatistiche.Location = New System.Drawing.Point(6, 241)
        Me.grpStatistiche.Name = "grpStatistiche"
        Me.grpStatistiche.Size = New System.Drawing.Size(299, 70)
        Me.grpStatistiche.TabIndex = 41
        Me.grpStatistiche.TabStop = False
        Me.grpStatistiche.Text = "Invio Statistiche"
        Me.grpStatistiche.Visible = False
        '
        'cmbPrefissoStatistiche
        '
        Me.cmbPrefissoStatistiche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefissoStatistiche.DropDownWidth = 180
        Me.cmbPrefissoStatistiche.Enabled = False
        Me.cmbPrefissoStatistiche.FormattingEnabled = True
        Me.cmbPrefissoStatistiche.Location = New System.Drawing.Point(97, 44)
        Me.cmbPrefissoStatistiche.Name = "cmbPrefissoStatistiche"
        Me.cmbPrefissoStatistiche.Size = New System.Drawing.Size(95, 21)
        Me.cmbPrefissoStatistiche.TabIndex = 64
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 13)
        Me.Label20.TabIndex = 63
        Me.Label20.Text = "Num. Statistiche"
        '
        'txtNumStatistiche
        '
        Me.txtNumStatistiche.Enabled = False
        Me.txtNumStatistiche.Location = New System.Drawing.Point(198, 44)
        Me.txtNumStatistiche.Name = "txtNumStatistiche"
        Me.txtNumStatistiche.Size = New System.Drawing.Size(93, 20)
        Me.txtNumStatistiche.TabIndex = 62
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(148, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(143, 26)
        Me.Label21.TabIndex = 61
        Me.Label21.Text = "Numero telefonico che viene" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "chiamato ad ogni attivazione"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Help_24
        Me.PictureBox4.Location = New System.Drawing.Point(124, 15)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.TabIndex = 60
        Me.PictureBox4.TabStop = False
        '
        'chkAbilitaStatistiche
        '
        Me.chkAbilitaStatistiche.AutoSize = True
        Me.chkAbilitaStatistiche.Location = New System.Drawing.Point(8, 19)
        Me.chkAbilitaStatistiche.Name = "chkAbilitaStatistiche"
        Me.chkAbilitaStatistiche.Size = New System.Drawing.Size(54, 17)
        Me.chkAbilitaStatistiche.TabIndex = 59
        Me.chkAbilitaStatistiche.Text = "Abilita"
        Me.chkAbilitaStatistiche.UseVisualStyleBackColor = True
        '
        'pnlAlertProgramming
        '
        Me.pnlAlertProgramming.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAlertProgramming.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlAlertProgramming.Controls.Add(Me.pgbInprogrammazione)
        Me.pnlAlertProgramming.Controls.Add(Me.lblInProgrammazione)
        Me.pnlAlertProgramming.Location = New System.Drawing.Point(6, 345)
        Me.pnlAlertProgramming.Name = "pnlAlertProgramming"
        Me.pnlAlertProgramming.Size = New System.Drawing.Size(631, 56)
        Me.pnlAlertProgramming.TabIndex = 43
        Me.pnlAlertProgramming.Visible = False
        '
        'pgbInprogrammazione
        '
        Me.pgbInprogrammazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbInprogrammazione.Location = New System.Drawing.Point(5, 20)
        Me.pgbInprogrammazione.MarqueeAnimationSpeed = 25
        Me.pgbInprogrammazione.Name = "pgbInprogrammazione"
        Me.pgbInprogrammazione.Size = New System.Drawing.Size(620, 23)
        Me.pgbInprogrammazione.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbInprogrammazione.TabIndex = 1
        '
        'lblInProgrammazione
        '
        Me.lblInProgrammazione.AutoSize = True
        Me.lblInProgrammazione.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInProgrammazione.Location = New System.Drawing.Point(7, 3)
        Me.lblInProgrammazione.Name = "lblInProgrammazione"
        Me.lblInProgrammazione.Size = New System.Drawing.Size(136, 14)
        Me.lblInProgrammazione.TabIndex = 0
        Me.lblInProgrammazione.Text = "lblInProgrammazione"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(514, 344)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 23)
        Me.Button1.TabIndex = 63
        Me.Button1.Text = "Visualizza dati"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnLeggi
        '
        Me.btnLeggi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLeggi.Enabled = False
        Me.btnLeggi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeggi.Image = My.Resources.Resources.Leggi1
        Me.btnLeggi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLeggi.Location = New System.Drawing.Point(639, 344)
        Me.btnLeggi.Name = "btnLeggi"
        Me.btnLeggi.Size = New System.Drawing.Size(73, 57)
        Me.btnLeggi.TabIndex = 45
        Me.btnLeggi.Text = "Leggi"
        Me.btnLeggi.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLeggi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLeggi.UseVisualStyleBackColor = True
        '
        'btnConferma
        '
        Me.btnConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConferma.Enabled = False
        Me.btnConferma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.Image = My.Resources.Resources.Programma1
        Me.btnConferma.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConferma.Location = New System.Drawing.Point(714, 344)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(83, 57)
        Me.btnConferma.TabIndex = 44
        Me.btnConferma.Text = "Programma"
        Me.btnConferma.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConferma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'pctUsb
        '
        Me.pctUsb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctUsb.Image = My.Resources.Resources.NO_USB24
        Me.pctUsb.Location = New System.Drawing.Point(772, 14)
        Me.pctUsb.Name = "pctUsb"
        Me.pctUsb.Size = New System.Drawing.Size(25, 25)
        Me.pctUsb.TabIndex = 33
        Me.pctUsb.TabStop = False
        '
        'Cydetro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnLeggi)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.pnlAlertProgramming)
        Me.Controls.Add(Me.grpStatistiche)
        Me.Controls.Add(Me.cmdTestSIM)
        Me.Controls.Add(Me.grpInfodevice)
        Me.Controls.Add(Me.grpParametri)
        Me.Controls.Add(Me.grpDeconto)
        Me.Controls.Add(Me.grpModalita)
        Me.Controls.Add(Me.grpConfigurazione)
        Me.Controls.Add(Me.pctUsb)
        Me.Name = "Cydetro"
        Me.Size = New System.Drawing.Size(800, 404)
        Me.grpConfigurazione.ResumeLayout(False)
        Me.grpConfigurazione.PerformLayout()
        Me.grpModalita.ResumeLayout(False)
        Me.grpModalita.PerformLayout()
        CType(Me.imgUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeconto.ResumeLayout(False)
        Me.grpDeconto.PerformLayout()
        Me.grpNumeriDeconto.ResumeLayout(False)
        Me.grpNumeriDeconto.PerformLayout()
        CType(Me.numValoreSottoscorta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numValoreRicarica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpParametri.ResumeLayout(False)
        Me.grpParametri.PerformLayout()
        CType(Me.valCUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAntibump, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfodevice.ResumeLayout(False)
        Me.grpInfodevice.PerformLayout()
        Me.grpStatistiche.ResumeLayout(False)
        Me.grpStatistiche.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAlertProgramming.ResumeLayout(False)
        Me.pnlAlertProgramming.PerformLayout()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
