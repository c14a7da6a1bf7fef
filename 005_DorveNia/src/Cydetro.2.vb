' Manages a USB HID device from a user control. A timer polls for the device and starts a
' connection. The connect, fail and disconnect callbacks each rebuild or drop MyCydetro and switch
' that polling off or back on. On load, the control localizes its labels from a resource set,
' fills the prefix combos, sets up the connection and command timers, shows any profile given
' beforehand, and asks a web service for the latest firmware list. That list is compared with the
' connected device's firmware to offer an update, at most once per connection. Device callbacks
' and timer events can arrive on other threads, so handlers that touch controls re-invoke
' themselves on the UI thread first.
Imports System.Threading
Imports Newtonsoft.Json
Imports DorveNia.CustomTimer
Imports DorveNia.Declaration


Partial Public Class Cydetro

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events; Button1 is
    ''' hidden in Cydetro_Load.
    ''' </summary>
    Private WithEvents cmdHardReset As System.Windows.Forms.Button
    Private WithEvents pnlAlertProgramming As System.Windows.Forms.Panel
    Private WithEvents pgbInprogrammazione As System.Windows.Forms.ProgressBar
    Private WithEvents lblInProgrammazione As System.Windows.Forms.Label
    Private WithEvents btnLeggi As System.Windows.Forms.Button
    Private WithEvents btnConferma As System.Windows.Forms.Button
    Private WithEvents cmdAggiornaFW As System.Windows.Forms.Button
    Private WithEvents Button1 As System.Windows.Forms.Button


    ''' <summary>
    ''' Creates the device object only when MyCydetro is not already set, so an existing one is
    ''' kept.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If IsNothing(MyCydetro) Then
            MyCydetro = New device
        End If

    End Sub
    Public Sub New(CydetroGestore As Long, lingua As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If IsNothing(MyCydetro) Then
            MyCydetro = New device
            ' Gestore and culture are assigned inside the If, so they take effect only when this
            ' call creates the device object.
            Gestore = CydetroGestore
            ' GetBytes yields the Long's eight bytes and ToInt32 reads the first four, so on a
            ' little-endian machine the code is the low 32 bits with no overflow check: 4294967301
            ' (&H100000005) becomes 5 and 4294967295 becomes -1. The Gestore setter,
            ' connectionElapsed and Cydetro_Load use the same conversion.
            MyCydetro.CodiceGestore = BitConverter.ToInt32(BitConverter.GetBytes(Gestore), 0)
            culture = lingua
        End If


    End Sub


    Private _Gestore As Long = 0
    Public Property Gestore As Long
        Get
            Return _Gestore
        End Get
        Set(value As Long)
            _Gestore = value
            ' After an unplug MyCydetro is Nothing; connectionElapsed gives the new one this code.
            If Not IsNothing(MyCydetro) Then MyCydetro.CodiceGestore = BitConverter.ToInt32(BitConverter.GetBytes(value), 0)
        End Set
    End Property
    ''' <summary>
    ''' When this is set before the control loads, Cydetro_Load shows it through
    ''' CaricaProfiloSalvato; cmdOpen_Click fills it from a file.
    ''' </summary>
    Public Property ProfiloSalvato As profiloCydetro = Nothing
    ''' <summary>
    ''' Read by Cydetro_Load for LocalizeIT, so it must be a name CultureInfo accepts and must match
    ''' a resource set.
    ''' </summary>
    Public Property culture As String = "it-it"

    ''' <summary>
    ''' Guards the firmware prompt in ControllaVersioneFW. The check sets it, and connectionElapsed
    ''' and connectionFailed clear it so a later connection can prompt again.
    ''' </summary>
    Dim RichiestaAggiornamentoFwEffettuata As Boolean = False
    Private CaricaRipartizioni As Boolean
    Dim Record As Integer

    ''' <summary>
    ''' The timer stops while the tick runs, so a slow isConnected or connect call cannot overlap
    ''' another tick. connect only starts an attempt and reports back through the four callbacks
    ''' passed to it.
    ''' </summary>
    Private Sub tmrConnection_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrConnection.Tick

        tmrConnection.Enabled = False
        If IsNothing(USBDevice) Then
            USBDevice = New UsbIoInterface2.HidConnection()
        End If
        If Not USBDevice.isConnected() Then

            ' The "&H" prefix makes VB's string conversion read Vid and Pid as hexadecimal, so
            ' "04D8" becomes 1240.
            USBDevice.connect(CType("&H" & Vid, Integer), CType("&H" & Pid, Integer), AddressOf connectionElapsed, AddressOf connectionFailed, AddressOf unsolicitedMessageReceived, AddressOf deviceDisconnected)
        End If
        tmrConnection.Enabled = True

    End Sub
    ''' <summary>
    ''' Success callback of connect. Off the UI thread, it re-invokes itself there with the same
    ''' result and returns, so the code below touches controls only on the UI thread.
    ''' </summary>
    Private Sub connectionElapsed(ByVal result As IAsyncResult)

        If Me.InvokeRequired Then
            Me.Invoke(New AsyncCallback(AddressOf connectionElapsed), result)
            Return
        End If

        ' Polling stays off while a device is connected; connectionFailed and deviceDisconnected
        ' turn it back on.
        tmrConnection.Enabled = False

        ' A fresh device object replaces any previous one and takes the current Gestore code.
        MyCydetro = Nothing
        MyCydetro = New device
        MyCydetro.CodiceGestore = BitConverter.ToInt32(BitConverter.GetBytes(Me.Gestore), 0)
        SerialNumber = ""
        pctUsb.Image = My.Resources.Resources.USB24
        If Me.InvokeRequired Then
            Me.Invoke(New ClearSettingsDelegate(AddressOf ClearSettings))
        Else
            ClearSettings()
        End If



        ' Starts the 1500 ms timer set up in Cydetro_Load.
        TimerConnessione.Enabled = True
        ' Clearing the flag lets ControllaVersioneFW offer an update once for this connection.
        RichiestaAggiornamentoFwEffettuata = False
    End Sub

    ''' <summary>
    ''' Failure callback, marshalled to the UI thread like connectionElapsed. It disables read and
    ''' write on the parent, closes any open connection, drops the device object and restarts
    ''' polling so the next tick retries.
    ''' </summary>
    Private Sub connectionFailed(ByVal result As IAsyncResult)

        If Me.InvokeRequired Then
            Me.Invoke(New AsyncCallback(AddressOf connectionFailed), result)
            Return
        End If

        pctUsb.Image = My.Resources.Resources.NO_USB24
        padre.AbilitaLetturaScrittura(False)
        If Not IsNothing(USBDevice) Then

            If USBDevice.isConnected Then
                USBDevice.disconnect()
            End If
            pctUsb.Image = My.Resources.Resources.NO_USB24
            MyCydetro = Nothing
        End If

        tmrConnection.Enabled = True
        RichiestaAggiornamentoFwEffettuata = False

    End Sub

    ''' <summary>
    ''' Disconnect callback. Once on the UI thread it closes the connection if it is still open,
    ''' clears the serial number, disables the panel and drops MyCydetro, which is why the Gestore
    ''' setter checks for Nothing. Polling then restarts to wait for the device to return.
    ''' </summary>
    Private Sub deviceDisconnected(ByVal result As IAsyncResult)

        If Me.InvokeRequired Then
            Me.Invoke(New AsyncCallback(AddressOf deviceDisconnected), result)
            Return
        End If

        IsNothing(result.AsyncState)
        If Not IsNothing(USBDevice) Then
            If USBDevice.isConnected Then
                USBDevice.disconnect()
            End If
        End If


        pctUsb.Image = My.Resources.Resources.NO_USB24
        SerialNumber = ""

        AbilitaPannello(False)
        MyCydetro = Nothing
        tmrConnection.Enabled = True

    End Sub

    ''' <summary>
    ''' Fetches the prefix dataset once and binds it to all four prefix combos with "0" and the
    ''' placeholder text. CaricaProfiloSalvato later rebinds them with the profile's prefixes.
    ''' </summary>
    Private Sub caricacomboprefissi()
        Dim dtsPrefissi As DataSet
        dtsPrefissi = New DataSet

        dtsPrefissi = GetDatasetPrefissi("")

        CaricaCombo(cmbPrefissoRicarica, dtsPrefissi, "0", False, "-- Selezionare --", False)
        CaricaCombo(cmbPrefissoAzzeramento, dtsPrefissi, "0", False, "-- Selezionare --", False)
        CaricaCombo(cmbPrefissoSottoscorta, dtsPrefissi, "0", False, "-- Selezionare --", False)
        CaricaCombo(cmbPrefissoStatistiche, dtsPrefissi, "0", False, "-- Selezionare --", False)
    End Sub

    ''' <summary>
    ''' Sets the calling thread's UI culture, where an unknown name makes CultureInfo throw. It also
    ''' builds the resource manager that CaricaLingua reads, so it must run before any
    ''' cult.GetString call.
    ''' </summary>
    Private Sub LocalizeIT(ByVal culture As String)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The base name is "DorveNia." plus the culture, for example "DorveNia.it-it". A key
        ' missing from that resource set makes GetString return Nothing.
        cult = New Resources.ResourceManager("DorveNia." + culture, GetType(Cydetro).Assembly)
        ' Key lookups ignore case, so "label15" still matches "Label15".
        cult.IgnoreCase = True
        CaricaLingua()

    End Sub

    ''' <summary>
    ''' Most keys equal the control names. Label12, btnLeggi and btnConferma use "secondi", "Leggi"
    ''' and "Programma" instead.
    ''' </summary>
    Private Sub CaricaLingua()

        grpConfigurazione.Text = cult.GetString("grpConfigurazione")
        lblDescrizioneProfilo.Text = cult.GetString("lblDescrizioneProfilo")
        btnConfermaProfilo.Text = cult.GetString("btnConfermaProfilo")
        btnAnnullaProfilo.Text = cult.GetString("btnAnnullaProfilo")
        lblNomeProfilo.Text = cult.GetString("lblNomeProfilo")
        toolTipSalva.ToolTipTitle = cult.GetString("toolTipSalva")
        toolTipApri.ToolTipTitle = cult.GetString("toolTipApri")
        toolTipEsporta.ToolTipTitle = cult.GetString("toolTipEsporta")
        toolTipElimina.ToolTipTitle = cult.GetString("toolTipElimina")


        grpModalita.Text = cult.GetString("grpModalita")
        cmdAccedi.Text = cult.GetString("cmdAccedi")

        grpInfodevice.Text = cult.GetString("grpInfodevice")
        Label15.Text = cult.GetString("Label15")
        Label13.Text = cult.GetString("Label13")
        Label14.Text = cult.GetString("Label14")
        Label18.Text = cult.GetString("Label18")
        Label16.Text = cult.GetString("Label16")
        Label24.Text = cult.GetString("Label24")

        grpParametri.Text = cult.GetString("grpParametri")
        Label12.Text = cult.GetString("secondi")

        Label2.Text = cult.GetString("Label2")

        grpDeconto.Text = cult.GetString("grpDeconto")
        chkAbilitaDeconto.Text = cult.GetString("chkAbilitaDeconto")
        cmdResetGestore.Text = cult.GetString("cmdResetGestore")
        cmdHardReset.Text = cult.GetString("cmdHardReset")
        cmdAzzeraContatori.Text = cult.GetString("cmdAzzeraContatori")
        cmdAzzeraDeconto.Text = cult.GetString("cmdAzzeraDeconto")
        cmdAggiornaFW.Text = cult.GetString("cmdAggiornaFW")

        btnLeggi.Text = cult.GetString("Leggi")
        btnConferma.Text = cult.GetString("Programma")

        rdoClient.Text = cult.GetString("rdoClient")
        rdoServer.Text = cult.GetString("rdoServer")

    End Sub

    ''' <summary>
    ''' Order matters here. LocalizeIT runs before anything reads cult, the device object exists
    ''' before its CodiceGestore is set, and connection polling starts only after that.
    ''' </summary>
    Private Sub Cydetro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Button1.Visible = False
        ' No SynchronizingObject is set, so this System.Timers.Timer raises Elapsed on a
        ' thread-pool thread; its handlers must marshal before touching controls. It stays off
        ' until connectionElapsed enables it.
        TimerConnessione = New Timers.Timer With {.Interval = 1500, .Enabled = False}
        AddHandler TimerConnessione.Elapsed, AddressOf TimerConnessione_elapsed

        LocalizeIT(culture)
        If IsNothing(MyCydetro) Then
            MyCydetro = New device
        End If

        caricacomboprefissi()

        MyCydetro.CodiceGestore = BitConverter.ToInt32(BitConverter.GetBytes(Gestore), 0)
        tmrConnection.Enabled = True
        ' The command queue starts empty with its counters at zero. CommandTimer (1 ms) and
        ' TimerWait (TimeOutwait ms) are created disabled.
        CommandQueue.Clear()
        CommandTosend = 0
        CommandIndex = 0
        TotaleComandi = 0
        CommandTimer = New Timers.Timer With {.Interval = 1, .Enabled = False}
        AddHandler CommandTimer.Elapsed, AddressOf CommandTimer_Tick

        TimerWait = New Timers.Timer With {.Interval = TimeOutwait, .Enabled = False}
        AddHandler TimerWait.Elapsed, AddressOf TimerWait_Tick


        ' With no preset profile there is nothing to delete or export, so those buttons start
        ' disabled until CaricaProfiloSalvato enables them.
        If Not IsNothing(ProfiloSalvato) Then
            CaricaProfiloSalvato()
        Else
            cmdElimina.Enabled = False
            cmdExport.Enabled = False
        End If

        ' DtsFileFw stays an empty DataSet until the service answers, so ControllaVersioneFW finds
        ' no tables and skips.
        DtsFileFw = New DataSet
        ServiziServer = New widuserver.easy
        AddHandler ServiziServer.GetLatestFwVersionListCompleted, New widuserver.GetLatestFwVersionListCompletedEventHandler(AddressOf GetLatestFwVersionCompleted)
        CaricaVersioniFWServer()
    End Sub
    ''' <summary>
    ''' Puts the service credentials in the auth header and starts the async firmware-list request
    ''' with False. Any exception is swallowed, which leaves DtsFileFw empty and the update check
    ''' inactive.
    ''' </summary>
    Private Sub CaricaVersioniFWServer()

        Try
            Dim TipoServizio As Boolean = False
            Dim objSvcAuthentication As New widuserver.ServiceAuthHeader
            objSvcAuthentication.username = ServiceValidation_username
            objSvcAuthentication.password = ServiceValidation_password

            ServiziServer.ServiceAuthHeaderValue = objSvcAuthentication
            TipoServizio = False
            ServiziServer.GetLatestFwVersionListAsync(TipoServizio)

        Catch ex As Exception
            ''NON faccio nulla
        End Try

    End Sub
    ''' <summary>
    ''' Runs when the request ends. Under the event-based async pattern, reading e.Result rethrows
    ''' the request's error. That error is swallowed, so DtsFileFw keeps its previous value.
    ''' </summary>
    Private Sub GetLatestFwVersionCompleted(ByVal sender As Object, ByVal e As widuserver.GetLatestFwVersionListCompletedEventArgs)
        If Not IsNothing(e) Then

            Try
                DtsFileFw = e.Result

            Catch ex As Exception
                ''NON faccio nulla
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Marshals to the UI thread, then checks only when the list has tables, the device is
    ''' connected and no check has run since the last connection. And evaluates every operand, so
    ''' USBDevice must not be Nothing here.
    ''' </summary>
    Private Sub ControllaVersioneFW()
        Dim Dr As DataRow()
        Dim VersioneFw As String = ""



        If Me.InvokeRequired Then
            Me.Invoke(New ControllaVersioneFWDelegate(AddressOf ControllaVersioneFW))
        Else


            If Not IsNothing(DtsFileFw) AndAlso ((USBDevice.isConnected()) And (DtsFileFw.Tables.Count > 0) And (RichiestaAggiornamentoFwEffettuata = False)) Then

                ' An empty table returns before the flag is set, so a later call can still check
                ' once rows arrive.
                If Not ((DtsFileFw.Tables(0).Rows.Count) > 0) Then
                    Return
                End If

                RichiestaAggiornamentoFwEffettuata = True

                ' Picks the server row whose CodiceModello equals the connected device's Modello.
                Dr = DtsFileFw.Tables(0).Select("CodiceModello='" + MyCydetro.Modello + "'")
                If Dr.Length > 0 Then
                    ' Drops the first two characters of Versione and joins the next three pairs
                    ' with dots: "xx010203" gives "01.02.03", which Version reads as 1.2.3.
                    ' Versione needs at least eight characters, or Substring throws.
                    VersioneFw = String.Concat(Dr(0)("Versione").ToString.Substring(2, Dr(0)("Versione").ToString.Length - 2).Substring(0, 2), ".", _
                                                Dr(0)("Versione").ToString.Substring(2, Dr(0)("Versione").ToString.Length - 2).Substring(2, 2), ".", _
                                                Dr(0)("Versione").ToString.Substring(2, Dr(0)("Versione").ToString.Length - 2).Substring(4, 2))

                    Dim TheLastVersion As New Version(VersioneFw)
                    Dim VersioneAttuale As New Version(MyCydetro.VersioneFW)

                    ' Offers the update only when the server version is newer and the installed
                    ' one is at least MinimumVersionFwUpdate(). For example, server 1.2.3 against
                    ' installed 1.2.1 passes if the minimum is 1.0.0. MyCydetro.VersioneFW must
                    ' itself parse as a Version.
                    If TheLastVersion > VersioneAttuale And VersioneAttuale >= MinimumVersionFwUpdate() Then

                        If MessageBox.Show(cult.GetString("diponibile_fw") + " ( " + VersioneFw + " )" + vbCrLf + vbCrLf + cult.GetString("vuoi_aggiornare_fw"), cult.GetString("aggiornamento_disponibile"), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.Yes Then

                            AggiornaFWWeb()
                        End If
                    End If
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Needs a non-Nothing ProfiloSalvato and copies it into the controls on the UI thread. A
    ''' NumericUpDown throws ArgumentOutOfRangeException when a value lies outside its Minimum and
    ''' Maximum.
    ''' </summary>
    Private Sub CaricaProfiloSalvato()

        If Me.InvokeRequired Then
            Me.Invoke(New EseguiAggiornamentoDelegate(AddressOf CaricaProfiloSalvato))

        Else


            If ProfiloSalvato.ModalitaServer Then
                rdoServer.Checked = True
            Else
                rdoClient.Checked = True
            End If

            numAntibump.Value = ProfiloSalvato.ValoreAntibump
            chkCUT.Checked = ProfiloSalvato.AbilitaCUT
            valCUT.Value = ProfiloSalvato.ValoreCUT
            chkAbilitaStatistiche.Checked = ProfiloSalvato.AbilitaStatistiche
            txtNumStatistiche.Text = ProfiloSalvato.NumeroStatistiche

            chkAbilitaDeconto.Checked = ProfiloSalvato.AbilitaDeconto
            txtNumRicarica.Text = ProfiloSalvato.NumeroRicarica
            numValoreRicarica.Value = ProfiloSalvato.ValoreRicarica
            txtNumSottoscorta.Text = ProfiloSalvato.NumeroSottoscorta
            numValoreSottoscorta.Value = ProfiloSalvato.ValoreSottoscorta
            txtNumAzzeramento.Text = ProfiloSalvato.NumeroAzzeramento
            lblProfilo.Text = ProfiloSalvato.Nome

            ' Each combo is rebound from a fresh prefix dataset, with the profile's prefix as the
            ' value passed in place of "0".
            CaricaCombo(cmbPrefissoAzzeramento, GetDatasetPrefissi(""), ProfiloSalvato.PrefissoAzzeramento, False, "-- Selezionare --", False)
            CaricaCombo(cmbPrefissoRicarica, GetDatasetPrefissi(""), ProfiloSalvato.PrefissoRicarica, False, "-- Selezionare --", False)
            CaricaCombo(cmbPrefissoSottoscorta, GetDatasetPrefissi(""), ProfiloSalvato.PrefissoSottoscorta, False, "-- Selezionare --", False)
            CaricaCombo(cmbPrefissoStatistiche, GetDatasetPrefissi(""), ProfiloSalvato.PrefissoStatistiche, False, "-- Selezionare --", False)

            cmdElimina.Enabled = True
            cmdExport.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an .svdf file from Documents, copies the first row's columns into
    ''' ProfiloSalvato (creating it if needed), then shows it.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        Dim dlg As New OpenFileDialog()
        dlg.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        dlg.Filter = "SV Manager data file (*.svdf)|*.svdf"
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                Dim fileName As String = dlg.FileName


                ' Any exception, such as a missing column or a DBNull value failing CType, skips
                ' CaricaProfiloSalvato and is swallowed. ProfiloSalvato may then be partly updated
                ' while the controls still show the old values.
                Dim myds As DataSet = GetDatasetFromFile(fileName)
                ' With no rows the held profile is left unchanged and simply shown again.
                If myds.Tables(0).Rows.Count > 0 Then
                    If IsNothing(ProfiloSalvato) Then
                        ProfiloSalvato = New profiloCydetro
                    End If

                    ProfiloSalvato.AbilitaCUT = CType(myds.Tables(0).Rows(0)("AbilitaCUT"), Boolean)
                    ProfiloSalvato.AbilitaDeconto = CType(myds.Tables(0).Rows(0)("AbilitaDeconto"), Boolean)
                    ProfiloSalvato.AbilitaStatistiche = CType(myds.Tables(0).Rows(0)("AbilitaStatistiche"), Boolean)
                    ' A loaded profile never carries a machine code; it is blanked rather than
                    ' read from the file.
                    ProfiloSalvato.CodiceMacchina = ""
                    ProfiloSalvato.ModalitaServer = CType(myds.Tables(0).Rows(0)("ModalitaServer"), Boolean)
                    ProfiloSalvato.Nome = CType(myds.Tables(0).Rows(0)("Nome"), String)
                    ProfiloSalvato.NumeroAzzeramento = CType(myds.Tables(0).Rows(0)("NumeroAzzeramento"), String)
                    ProfiloSalvato.PrefissoAzzeramento = CType(myds.Tables(0).Rows(0)("PrefissoAzzeramento"), String)
                    ProfiloSalvato.NumeroRicarica = CType(myds.Tables(0).Rows(0)("NumeroRicarica"), String)
                    ProfiloSalvato.PrefissoRicarica = CType(myds.Tables(0).Rows(0)("PrefissoRicarica"), String)
                    ProfiloSalvato.NumeroSottoscorta = CType(myds.Tables(0).Rows(0)("NumeroSottoscorta"), String)
                    ProfiloSalvato.PrefissoSottoscorta = CType(myds.Tables(0).Rows(0)("PrefissoSottoscorta"), String)
                    ProfiloSalvato.NumeroStatistiche = CType(myds.Tables(0).Rows(0)("NumeroStatistiche"), String)
                    ProfiloSalvato.PrefissoStatistiche = CType(myds.Tables(0).Rows(0)("PrefissoStatistiche"), String)
                    ProfiloSalvato.ValoreAntibump = CType(myds.Tables(0).Rows(0)("ValoreAntibump"), Integer)
                    ProfiloSalvato.ValoreCUT = CType(myds.Tables(0).Rows(0)("ValoreCUT"), Integer)
                    ProfiloSalvato.ValoreRicarica = CType(myds.Tables(0).Rows(0)("ValoreRicarica"), Integer)
                    ProfiloSalvato.ValoreSottoscorta = CType(myds.Tables(0).Rows(0)("ValoreSottoscorta"), Integer)

                End If

                CaricaProfiloSalvato()


            Catch ex As Exception
                ''NON FARE NULLA
            End Try

        End If

    End Sub



End Class
