' Provides the user control that edits a device configuration and drives the device over a USB HID
' connection. On load it localizes the UI, fills the form with defaults through CaricaDati, and
' creates the connection, transfer-timeout and retry timers. VisualizzaConfigurazione copies a
' JsDevice into the controls, and PrelevaConfigurazioneForm reads the controls back into a new
' configuration. Both leave MyJs as the device the form reflects. The cancel button either stops a
' programming run in progress or drops the connection and hides the parent.
Imports DataDevice
Imports SvWF.Utility
Imports SvWF.USB
Imports System.Xml.Serialization
Imports UsbIoInterface2
Imports System.Threading


Partial Public Class Js
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Save As and New tooltips; CaricaLingua sets their titles and attaches them to cmdSaveas and
    ''' cmdNuovo.
    ''' </summary>
    Private WithEvents ToolTipSaveas As System.Windows.Forms.ToolTip
    Private WithEvents ToolTipNuovo As System.Windows.Forms.ToolTip

    Dim isUsbAlreadyConnected As Boolean = False
    ''' <summary>
    ''' When Programming is true, only the outgoing command flow is halted: the retry timer stops
    ''' and the queue is emptied, while the connection and the parent stay as they are. Otherwise
    ''' the control is torn down: profiles cleared, the connection timer stopped, the HID link
    ''' closed if open, and the parent hidden.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        If (Programming) Then
            TimeoutRetry.Stop()
            CodaComandiUSB.Clear()
            InTrasmissioneDati(False)
            Exit Sub
        End If

        pnlProfili.Controls.Clear()
        tmrConnection.Enabled = False
        CodaComandiUSB.Clear()
        If Not IsNothing(JsHidUSBDevice) Then
            If (JsHidUSBDevice.isConnected) Then
                JsHidUSBDevice.disconnect()
            End If
        End If
        padre.Hide()


    End Sub

    ''' <summary>
    ''' Read by VisualizzaConfigurazione to fill the operator name box.
    ''' </summary>
    Property UtenteJsLogged As LoggedGestore


    ''' <summary>
    ''' MyJs is created only when none exists yet, so an existing device object is kept across
    ''' constructions.
    ''' </summary>
    Sub New()
        InitializeComponent()

        ' Aggiungere le istruzioni di uscita dopo InitializeComponent().
        CodaComandiUSB.Clear()
        FileNameopened = ""
        lblFileName.Text = FileNameopened
        If IsNothing(MyJs) Then
            MyJs = New JsDevice()
        End If
    End Sub

    ''' <summary>
    ''' The setter also pushes the code into MyJs. PrelevaConfigurazioneForm later copies it into
    ''' CodiceGestore.
    ''' </summary>
    Public Property Gestore As Long
        Get
            Return _Gestore
        End Get
        Set(value As Long)
            _Gestore = value
            ' After an unplug MyJs is Nothing; connectionElapsed gives the new one this code.
            If Not IsNothing(MyJs) Then MyJs.Gestore = value

        End Set
    End Property
    ''' <summary>
    ''' Gestore and culture are applied only inside the IsNothing branch. At that point MyJs is
    ''' already set, so the Gestore setter also reaches it.
    ''' </summary>
    Sub New(JsGestore As Long, lingua As String)
        InitializeComponent()

        ' Aggiungere le istruzioni di uscita dopo InitializeComponent().
        CodaComandiUSB.Clear()
        If IsNothing(MyJs) Then
            MyJs = New JsDevice()
            Gestore = JsGestore
            MyJs.Gestore = JsGestore
            culture = lingua
        End If


    End Sub

    ''' <summary>
    ''' Each CInt/CDbl raises an exception on non-numeric text, and SelectedItem is Nothing when a
    ''' combo has no selection, so a bad field aborts the whole read. Besides returning the wrapper,
    ''' it writes the new configuration and ListaPrezzi into MyJs, so MyJs matches the form after
    ''' every call.
    ''' </summary>
    Private Function PrelevaConfigurazioneForm() As SVJsConfiguration

        Dim conf As New SVJsConfiguration()
        Dim jsConfigurazione As New JsUsbConfigurazione()
        conf.ListaPrezzi = ListaPrezzi


        jsConfigurazione.TimeEpoch = utility.GetIntUTCDate(Now)
        jsConfigurazione.DataCreazione = Now
        jsConfigurazione.NomeDevice = txtJsCodice.Text
        jsConfigurazione.IdGruppoAzienda = CInt(txtJsGruppo.Text)
        jsConfigurazione.NDecimali = CInt(txtJsNDecimali.Text)
        jsConfigurazione.IdProtocolloPrincipale = cmbJsProtocollo.SelectedItem.value
        jsConfigurazione.IrDaSecurity = CInt(txtJsIrdaSecurity.Text)
        jsConfigurazione.IrDaPassword = CInt(txtJsIrdaPassword.Text)
        jsConfigurazione.NFasce = CInt(txtNFasce.Text)
        ' CDbl parses with the thread's current culture, so the default "20,00" reads as 20 only
        ' where the comma is the decimal separator.
        jsConfigurazione.MassimoValoreTag = CDbl(txtMaxValueTag.Text)
        jsConfigurazione.GruppoBaseChiave = cmbGruppoBattesimoChiavi.SelectedItem.value

        jsConfigurazione.GruppoBaseBT = cmbGruppoBT.SelectedItem.value
        jsConfigurazione.AbilitaBTUtenti = chkEnableBTUser.Checked
        ' The "Disable" check boxes are stored negated; VisualizzaConfigurazione negates them
        ' back, so a save-and-show round trip keeps their state.
        jsConfigurazione.AbilitaResto = Not chkJsDisableChange.Checked
        jsConfigurazione.AbilitaSuoni = Not chkJsDisableSound.Checked
        jsConfigurazione.AbilitaEvaBT = Not chkDisableEVABT.Checked
        jsConfigurazione.AbilitaEVAIrda = Not chkDisableIrDa.Checked

        jsConfigurazione.AbilitaBattesimoChiavi = chkAbilitaCreazioneChiaviUtente.Checked

        jsConfigurazione.VisualizzaPrezzi = True


        jsConfigurazione.AbilitaRRMDBSlave = True
        jsConfigurazione.AbilitaValidatore = chkAbilitaValidatore.Checked
        jsConfigurazione.AbilitaLettoreBanconote = True
        jsConfigurazione.TimeOutScelta = CInt(txtTimeOutScelta.Text)
        jsConfigurazione.TimeOutRiselezione = CInt(txtTimeOutRiselezione.Text)
        If Not IsNothing(ListaPrezzi) Then
            ' True if either extra price group is on, e.g. Gruppo3Enabled False and Gruppo4Enabled
            ' True gives True.
            jsConfigurazione.AbilitaAltriGruppi = (ListaPrezzi.Gruppo3Enabled Or ListaPrezzi.Gruppo4Enabled)
        Else
            jsConfigurazione.AbilitaAltriGruppi = False
        End If
        jsConfigurazione.MonetaBase = txtJsMonetaBase.Text
        jsConfigurazione.CodiceGestore = Gestore
        jsConfigurazione.AbilitaCashSoloPerCashless = chkAbilitaCashSoloBorsellinoElettronico.Checked
        conf.Configurazione = jsConfigurazione
        MyJs.Configurazione = jsConfigurazione
        MyJs.ListaPrezzi = ListaPrezzi
        Return conf
    End Function
    ''' <summary>
    ''' Default UI culture, used by LocalizeIT during Load unless the second constructor replaced
    ''' it.
    ''' </summary>
    Dim _culture As String = "it-it"
    Property culture As String
        Get
            Return _culture
        End Get
        Set(value As String)
            _culture = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing input is ignored and leaves the form and MyJs untouched. Combos are refilled from
    ''' the enum hash tables with the device's value preselected.
    ''' </summary>
    Private Sub VisualizzaConfigurazione(devconf As JsDevice)
        If (Not IsNothing(devconf)) Then


            utility.CaricaComboHash(cmbJsProtocollo, JsEnum.Protocolli.GetHashTable, devconf.Configurazione.IdProtocolloPrincipale, False, "-- Selezionare --", False)
            utility.CaricaComboHash(cmbGruppoBattesimoChiavi, JsEnum.LineePrezzi.GetHashTable, devconf.Configurazione.GruppoBaseChiave, False, "-- Selezionare --", False)
            utility.CaricaComboHash(cmbGruppoBT, JsEnum.LineePrezzi.GetHashTable, devconf.Configurazione.GruppoBaseBT, False, "-- Selezionare --", False)
            txtNFasce.Text = devconf.Configurazione.NFasce.ToString
            txtJsGruppo.Text = devconf.Configurazione.IdGruppoAzienda.ToString
            txtJsNDecimali.Text = devconf.Configurazione.NDecimali.ToString
            txtJsIrdaPassword.Text = devconf.Configurazione.IrDaPassword.ToString
            txtJsIrdaSecurity.Text = devconf.Configurazione.IrDaSecurity.ToString

            txtMaxValueTag.Text = devconf.Configurazione.MassimoValoreTag.ToString
            chkJsDisableChange.Checked = Not devconf.Configurazione.AbilitaResto
            chkJsDisableSound.Checked = Not devconf.Configurazione.AbilitaSuoni
            chkDisableEVABT.Checked = Not devconf.Configurazione.AbilitaEvaBT
            chkDisableIrDa.Checked = Not devconf.Configurazione.AbilitaEVAIrda
            chkAbilitaCreazioneChiaviUtente.Checked = devconf.Configurazione.AbilitaBattesimoChiavi
            chkJsVisualizzaPrezzi.Checked = devconf.Configurazione.VisualizzaPrezzi
            chkAbilitaValidatore.Checked = devconf.Configurazione.AbilitaValidatore
            chkEnableBTUser.Checked = devconf.Configurazione.AbilitaBTUtenti
            txtJsCodice.Text = devconf.Configurazione.NomeDevice
            chkAbilitaCashSoloBorsellinoElettronico.Checked = devconf.Configurazione.AbilitaCashSoloPerCashless
            ' A device without a price list keeps the one already loaded in the form.
            If (Not IsNothing(devconf.ListaPrezzi)) Then
                ListaPrezzi = devconf.ListaPrezzi
            End If


                If Not IsNothing(devconf.InfoGestore) Then
                    txtDescrizioneDA.Text = devconf.InfoGestore.DescrizioneDA
                    ' The operator name is cleared first, so it stays blank unless a logged user
                    ' with a company name is present below.
                    txtNomeGestore.Text = ""
                Else
                    txtDescrizioneDA.Text = ""
                    txtNomeGestore.Text = ""
                End If


            txtJsMonetaBase.Text = CStr(devconf.Configurazione.MonetaBase)
            txtTimeOutScelta.Text = CStr(devconf.Configurazione.TimeOutScelta)
            txtTimeOutRiselezione.Text = CStr(devconf.Configurazione.TimeOutRiselezione)
            If (Not IsNothing(UtenteJsLogged) AndAlso Not IsNothing(UtenteJsLogged.UtenteLoggato) AndAlso UtenteJsLogged.UtenteLoggato.NomeAzienda.Length > 0) Then

                ' The name is forced to exactly 15 characters: "Alfa" becomes "Alfa" plus 11
                ' spaces, and a 20-character name keeps its first 15.
                If UtenteJsLogged.UtenteLoggato.NomeAzienda.Length >= 15 Then
                    txtNomeGestore.Text = UtenteJsLogged.UtenteLoggato.NomeAzienda.Substring(0, 15).PadRight(15)
                Else
                    txtNomeGestore.Text = UtenteJsLogged.UtenteLoggato.NomeAzienda.PadRight(15)
                End If

            End If
            ' From here on PrelevaConfigurazioneForm writes into this same device object.
            MyJs = devconf
        End If

    End Sub
    Public Property kmActive As KeyManager = Nothing
    ''' <summary>
    ''' With Nothing, the form gets fixed factory defaults and a fresh price table; otherwise the
    ''' device is shown through VisualizzaConfigurazione.
    ''' </summary>
    Private Sub CaricaDati(devconf As JsDevice)

        If IsNothing(devconf) Then


            ' The string keys "1" and "2" are the values preselected in the protocol and group
            ' combos.
            utility.CaricaComboHash(cmbJsProtocollo, JsEnum.Protocolli.GetHashTable, "1", False, "-- Selezionare --", False)
            utility.CaricaComboHash(cmbGruppoBattesimoChiavi, JsEnum.LineePrezzi.GetHashTable, "2", False, "-- Selezionare --", False)
            utility.CaricaComboHash(cmbGruppoBT, JsEnum.LineePrezzi.GetHashTable, "2", False, "-- Selezionare --", False)
            txtNFasce.Text = "80"
            txtJsGruppo.Text = "0"
            txtJsNDecimali.Text = "2"
            txtJsIrdaPassword.Text = "0"
            txtJsIrdaSecurity.Text = "0"

            txtMaxValueTag.Text = "20,00"
            txtJsCodice.Text = "12345678"
            txtSeriale.Text = ""
            txtHwFwVersion.Text = ""
            txtJsMonetaBase.Text = "5"
            chkAbilitaCreazioneChiaviUtente.Checked = False
            chkAbilitaValidatore.Checked = False
            chkDisableEVABT.Checked = False
            chkDisableIrDa.Checked = False
            chkEnableBTUser.Checked = True
            ' The BT group combo is usable only while BT users are enabled.
            cmbGruppoBT.Enabled = chkEnableBTUser.Checked

            chkJsDisableChange.Checked = False
            chkJsDisableSound.Checked = False
            chkJsVisualizzaPrezzi.Checked = True
            txtTimeOutScelta.Text = "30"
            txtTimeOutRiselezione.Text = "10"
            txtDescrizioneDA.Text = ""
            txtNomeGestore.Text = ""
            ' Uses the same 80 and 2 as the default txtNFasce and txtJsNDecimali values above.
            ListaPrezzi = New TabellaPrezzi(80, 2)

            Exit Sub
        End If


        VisualizzaConfigurazione(devconf)
    End Sub
    Private Sub InviaComandoAnnulla()

    End Sub
    ''' <summary>
    ''' Selects which of the two paths btnAnnulla takes.
    ''' </summary>
    Property Programming As Boolean = False

    Private Sub Js_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DebugText = ""
        ' An existing HID connection is reused, so reloading the control does not open a second
        ' one.
        If IsNothing(JsHidUSBDevice) Then
            JsHidUSBDevice = New JsHidConnection64

        End If

        ' System.Timers.Timer raises Elapsed on a thread-pool thread, so every handler wired here
        ' runs off the UI thread.
        TimerConnessione = New System.Timers.Timer()
        TimerConnessione.Interval = 1100


        AddHandler TimerConnessione.Elapsed, AddressOf TimerConnessione_elapsed

        ' An invalid culture name makes the CultureInfo constructor throw here, aborting the rest
        ' of Load.
        LocalizeIT(culture)
        TimerConnessione.Enabled = True
        CaricaDati(Nothing)

        TimeoutTransfer = New System.Timers.Timer
        ' AutoReset keeps its default of True, so once enabled the timer fires every 5000 ms until
        ' it is disabled.
        TimeoutTransfer.Interval = 5000 * 1
        TimeoutTransfer.Enabled = False
        AddHandler TimeoutTransfer.Elapsed, AddressOf TimeoutTransfer_elapsed

        TimeoutRetry = New System.Timers.Timer
        ' While enabled, each 200 ms tick calls ScodaMessaggi(True); btnAnnulla stops it to end a
        ' programming run.
        TimeoutRetry.Interval = 200 * 1
        TimeoutRetry.Enabled = False
        AddHandler TimeoutRetry.Elapsed, AddressOf TimeoutRetry_elapsed

        ' The callbacks are created only once, so later loads reuse the same delegates.
        If (IsNothing(writeCommandElapsedCallBack)) Then
            writeCommandElapsedCallBack = New AsyncCallback(AddressOf writeCommandElapsed)
        End If

        If (IsNothing(writeCommandErrorCallBack)) Then
            writeCommandErrorCallBack = New AsyncCallback(AddressOf writeCommandError)
        End If


        TimerConnessione.Enabled = True

    End Sub

    Private Sub TimeoutRetry_elapsed(sender As Object, e As Timers.ElapsedEventArgs)
        ScodaMessaggi(True)
    End Sub
    Property TransferFailed As Boolean = False
    ''' <summary>
    ''' Marks the transfer as failed and no longer in progress before telling the user, so state is
    ''' already reset when the message appears.
    ''' </summary>
    Private Sub TimeoutTransfer_elapsed(sender As Object, e As Timers.ElapsedEventArgs)

        TransferFailed = True
        InTransfer = False
        InTrasmissioneDati(False)
        MessageBox.Show(cult.GetString("ErroreTrasferimentoDati"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Sub LocalizeIT(culture As String)
        ' Only the current thread's UI culture changes. The resource manager below reads the
        ' matching satellite resources.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The base name is built from the culture, e.g. "DorveNia.it-it.js", and is looked up in
        ' the assembly of Bi.
        cult = New System.Resources.ResourceManager("DorveNia." + culture + ".js", GetType(Bi).Assembly)
        ' Lookups ignore case, so keys such as "ToolTipNuovo" and "toolTipSalva" match regardless
        ' of casing.
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Besides the generic pass through utility.SetUiCulture, buttons and tooltips are set one by
    ''' one. Each tooltip uses the same key for its title and its text, and the user icon starts
    ''' with the disconnected text.
    ''' </summary>
    Private Sub CaricaLingua()
        utility.SetUiCulture(Me, cult)

        btnAnnulla.Text = cult.GetString("Annulla")
        btnConferma.Text = cult.GetString("Programma")
        toolTipSalva.ToolTipTitle = cult.GetString("toolTipSalva")
        toolTipApri.ToolTipTitle = cult.GetString("toolTipApri")
        ToolTipUtenteJs.ToolTipTitle = cult.GetString("toolTipUtenteJs_disconnesso")
        ToolTipSaveas.ToolTipTitle = cult.GetString("toolTipSaveas")
        ToolTipNuovo.ToolTipTitle = cult.GetString("ToolTipNuovo")

        toolTipApri.SetToolTip(cmdOpen, cult.GetString("toolTipApri"))
        toolTipSalva.SetToolTip(cmdSalva, cult.GetString("toolTipSalva"))
        ToolTipUtenteJs.SetToolTip(imgUser, cult.GetString("toolTipUtenteJs_disconnesso"))
        ToolTipSaveas.SetToolTip(cmdSaveas, cult.GetString("toolTipSaveas"))
        ToolTipNuovo.SetToolTip(cmdNuovo, cult.GetString("ToolTipNuovo"))
    End Sub

End Class
