' Runs a UserControl that drives a USB HID card programmer. A 1.1 s timer keeps retrying the
' connection, and once connected the control asks the device for its information and then reacts
' to the packets the device sends back. Every incoming packet goes through
' unsolicitedMessageReceived into ElaboraMessaggio, which switches on byte 0 (command) and byte 1
' (result). Card data is handed to VisualizzaCard, which picks a profile editor control, fills it
' from fixed byte offsets and shows it in pnlProfili. Writing runs the other way:
' PreparaScritturaCard reads the editor's card object back and packs it into eight 8-byte blocks
' headed by CreateHeaderComando, and ScriviCard joins them into one 64-byte packet. Firmware
' upload sends one packet per chunk on a worker thread, waiting on the shared
' FwInTransfer/FwTransferFailed flags and a 5 s timeout timer.
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Imports log4net
Imports System.Reflection
Imports DorveNia.Declaration.BlMessageFunction
Imports DorveNia.Declaration.BiFwVersionType.Blocks
Imports System.Windows.Forms
Imports DorveNia.Declaration.ManagerCodes
Imports SvWFControls
Imports BoardServicesModel
Imports UsbIoInterface2
Imports DorveNia.Declaration.BlRicezioneMessaggioDaCard

''' <summary>
''' padre must be set by the host before any card message arrives or Annulla is clicked, because
''' VisualizzaCard, SelezionaNodoProdotto, connectionFailed and btnAnnulla_Click all dereference it
''' without a check.
''' </summary>
Public Class Bi
    Inherits UserControl

    Public IDDevice As String = "Bi"
    ''' <summary>
    ''' Vid and Pid are read as hexadecimal text in TimerConnessione_elapsed through CInt("&amp;H" +
    ''' value), so they must contain hex digits only.
    ''' </summary>
    Public Vid As String = "1980"
    Public Pid As String = "01"
    ''' <summary>
    ''' Created lazily by the first connection tick and then reused for every reconnect attempt and
    ''' every sendCommand in this class.
    ''' </summary>
    Public USBDevice As HidConnection64
    Public padre As Main = Nothing
    Private _culture As String = "it-it"
    Private _Gestore As Long = 0
    Public cult As ResourceManager
    ''' <summary>
    ''' Holds the Gestore that CreateHeaderComando writes into every outgoing header and that
    ''' VisualizzaCard compares against bytes 5..8 of each incoming card packet.
    ''' </summary>
    Public MyBi As bi_device
    ''' <summary>
    ''' True while the programming panel is shown; btnAnnulla_Click reads it to choose between
    ''' sending a cancel command and hiding the parent.
    ''' </summary>
    Public Programming As Boolean = False
    ''' <summary>
    ''' Handshake between the ScriviFw wait loop and its two releasers: ElaboraMessaggio on a
    ''' FWUpdatingIndirect reply, and TimeoutFwTransfer_elapsed.
    ''' </summary>
    Public FwInTransfer As Boolean = False
    Public FwTransferFailed As Boolean = False
    ''' <summary>
    ''' PreparaScritturaCard dispatches on this value; no code in this class assigns it, so the
    ''' value seen there is whatever was last set from outside.
    ''' </summary>
    Public ActiveProfileCode As Integer = 0
    ''' <summary>
    ''' Accumulates reader records across several packets. A packet marked SOS clears it, later
    ''' packets append to it, and the EOS packet displays it.
    ''' </summary>
    Private DatiReaderLetti As ArrayList = New ArrayList
    ''' <summary>
    ''' Expected packet count for the run-from-indirect transfer, derived from the SOS reply and
    ''' used as the progress bar maximum.
    ''' </summary>
    Public RunFromIndirectPckCount As Integer

    ''' <summary>
    ''' One-shot retry timer: its handler disables it, and only connectionFailed and
    ''' deviceDisconnected turn it back on.
    ''' </summary>
    Private TimerConnessione As System.Timers.Timer
    ''' <summary>
    ''' Armed by ScriviFw for each firmware packet; firing means no FWUpdatingIndirect reply arrived
    ''' within 5 s.
    ''' </summary>
    Private TimeoutFwTransfer As System.Timers.Timer

    Public Property culture As String
        Get
            Return _culture
        End Get
        Set(value As String)
            _culture = value
        End Set
    End Property

    ''' <summary>
    ''' MyBi has no field initializer, so it is always Nothing here and the branch below always
    ''' creates it before any property setter can touch it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        If Microsoft.VisualBasic.IsNothing(MyBi) Then
            MyBi = New bi_device()
            DatiReaderLetti = New ArrayList
        End If
    End Sub

    ''' <summary>
    ''' The setter mirrors the value into MyBi.Gestore, which is the copy actually used when
    ''' building headers and matching cards.
    ''' </summary>
    Public Property Gestore As Long
        Get
            Return _Gestore
        End Get
        Set(value As Long)
            _Gestore = value
            MyBi.Gestore = value
        End Set
    End Property
    ''' <summary>
    ''' Sets culture before the control loads, so Bi_Load localizes with this language instead of
    ''' the default "it-it".
    ''' </summary>
    Public Sub New(Gestore As Long, lingua As String)
        InitializeComponent()
        If Microsoft.VisualBasic.IsNothing(MyBi) Then
            MyBi = New bi_device()
            MyBi.Gestore = Gestore
            culture = lingua
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the connection handler is attached, then the strings are localized, and
    ''' only then is the timer enabled, so cult already exists when any connection callback calls
    ''' cult.GetString.
    ''' </summary>
    Private Sub Bi_Load(sender As Object, e As EventArgs) Handles Me.Load
        TimerConnessione = New System.Timers.Timer()
        TimerConnessione.Interval = 1100
        TimerConnessione.Enabled = False
        lblActiveProfile.Text = ""
        AddHandler TimerConnessione.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf Me.TimerConnessione_elapsed)

        LocalizeIT(Me.culture)
        TimerConnessione.Enabled = True

        ' Created disabled; only ScriviFw enables it, once per firmware packet, right after
        ' sending.
        TimeoutFwTransfer = New System.Timers.Timer()
        TimeoutFwTransfer.Interval = 5000
        TimeoutFwTransfer.Enabled = False
        AddHandler TimeoutFwTransfer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf Me.TimeoutFwTransfer_elapsed)

    End Sub

    ''' <summary>
    ''' Marks the current firmware packet as failed and clears FwInTransfer, which releases the
    ''' busy-wait in ScriviFw so that it stops the upload.
    ''' </summary>
    Private Sub TimeoutFwTransfer_elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        FwTransferFailed = True
        FwInTransfer = False
    End Sub
    ''' <summary>
    ''' Changes the UI culture of the calling thread and picks a resource set by name: culture
    ''' "it-it" gives base name "DorveNia.it-it.bi" in this assembly. An unknown culture name makes
    ''' the CultureInfo constructor throw.
    ''' </summary>
    Private Sub LocalizeIT(ByVal culture As String)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        ' in base alla localizzazione scelta carica la stringhe corripondenti dal
        ' giusto file di risorsa
        cult = New ResourceManager("DorveNia." + culture + ".bi", GetType(Bi).Assembly)
        ' Lets GetString look up keys regardless of case, for example "annulla" for "Annulla".
        cult.IgnoreCase = True


        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Only these three captions are set here; every other text is fetched from cult at the moment
    ''' it is shown.
    ''' </summary>
    Private Sub CaricaLingua()
        lblProgMultipla.Text = cult.GetString("lblProgMultipla")
        btnAnnulla.Text = cult.GetString("Annulla")
        btnConferma.Text = cult.GetString("Programma")

    End Sub

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread here, because no
    ''' SynchronizingObject is set. This handler therefore touches no controls and leaves UI work to
    ''' the callbacks.
    ''' </summary>
    Private Sub TimerConnessione_elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        ' Disabled first so that a slow connect cannot overlap the next tick; success leaves it
        ' off, while failure or disconnection re-enable it to retry every 1100 ms.
        TimerConnessione.Enabled = False

        If Microsoft.VisualBasic.IsNothing(USBDevice) Then
            USBDevice = New HidConnection64
        End If

        If Not USBDevice.isConnected() Then
            ' Registers four callbacks: connectionElapsed on success, connectionFailed on failure,
            ' unsolicitedMessageReceived for every packet the device sends, and deviceDisconnected
            ' on removal.
            USBDevice.connect(CInt("&H" + Vid), CInt("&H" + Pid), AddressOf connectionElapsed, AddressOf connectionFailed, AddressOf Me.unsolicitedMessageReceived, AddressOf deviceDisconnected)
        End If

    End Sub

    ''' <summary>
    ''' While programming is in progress, Annulla sends a cancel command to the device; otherwise it
    ''' only hides the parent window.
    ''' </summary>
    Private Sub btnAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnnulla.Click
        If Programming Then
            InviaComandoAnnulla()
        Else
            padre.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Completion callback with an IAsyncResult signature; it reports the failure in a message box
    ''' using the localized error strings.
    ''' </summary>
    Private Sub stopWriteError(ByVal ar As System.IAsyncResult)
        MessageBox.Show(cult.GetString("ErrorEndProgram"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Resets the remaining-programs counter to 1 and hides the programming panel on the UI thread.
    ''' </summary>
    Private Sub stopWriteElapsed(ByVal ar As System.IAsyncResult)
        Invoke( _
             Sub()
                 txtProgMultipla.Value = 1
                 InProgrammazione(False)
             End Sub _
         )

    End Sub

    ''' <summary>
    ''' Shows or hides the programming overlay. The label includes the remaining count, for example
    ''' "… ( Rimanenti : 3)" when txtProgMultipla is 3, and the marquee style is applied only when
    ''' showing.
    ''' </summary>
    Private Sub InProgrammazione(ByVal Status As Boolean)
        Invoke( _
             Sub()
                 Programming = Status
                 pnlAlertProgramming.Visible = Status
                 lblInProgrammazione.Text = cult.GetString("InProgrammazione") & " ( " & cult.GetString("Rimanenti") & " : " & txtProgMultipla.Value & ")"
                 pgbInprogrammazione.Enabled = Status

                 If Status Then
                     pgbInprogrammazione.Style = ProgressBarStyle.Marquee
                 End If
             End Sub _
         )
    End Sub
    ''' <summary>
    ''' Each call with Status True advances the bar one step and sets Maximum to total; a call with
    ''' False resets the bar to 0. The index argument does not position the bar, so progress depends
    ''' on being called once per packet.
    ''' </summary>
    Private Sub InTrasmissioneDati(ByVal Status As Boolean, ByVal index As Integer, ByVal total As Integer)
        Invoke( _
               Sub()
                   Programming = Status
                   pnlAlertProgramming.Visible = Status
                   lblInProgrammazione.Text = cult.GetString("InProgrammazione")
                   pgbInprogrammazione.Enabled = Status

                   If Status Then
                       pgbInprogrammazione.Style = ProgressBarStyle.Blocks
                       pgbInprogrammazione.Increment(1)
                       pgbInprogrammazione.Maximum = total
                       pgbInprogrammazione.Minimum = 0

                   Else
                       pgbInprogrammazione.Value = 0
                   End If

               End Sub _
           )

    End Sub
    ''' <summary>
    ''' Same progress handling as InTrasmissioneDati but leaves Programming untouched, so Annulla
    ''' does not send a cancel during a run-from-indirect transfer.
    ''' </summary>
    Private Sub InTrasmissioneRunFromIndirect(ByVal Status As Boolean, ByVal index As Integer, ByVal total As Integer)
        Invoke( _
               Sub()
                   pnlAlertProgramming.Visible = Status
                   lblInProgrammazione.Text = cult.GetString("InProgrammazione")
                   pgbInprogrammazione.Enabled = Status

                   If Status Then
                       pgbInprogrammazione.Style = ProgressBarStyle.Blocks
                       pgbInprogrammazione.Increment(1)
                       pgbInprogrammazione.Maximum = total
                       pgbInprogrammazione.Minimum = 0

                   Else
                       pgbInprogrammazione.Value = 0
                   End If

               End Sub _
           )

    End Sub
    ''' <summary>
    ''' Stops the retry timer while cleaning up, then disconnects if still connected, resets the
    ''' counter and disables writing. Re-enabling the timer at the end starts reconnect attempts
    ''' every 1100 ms.
    ''' </summary>
    Private Sub deviceDisconnected(ByVal ar As System.IAsyncResult)
        TimerConnessione.Enabled = False
        If Not IsNothing(USBDevice) Then
            If USBDevice.isConnected() Then
                USBDevice.disconnect()
            End If
        End If

        InProgrammazione(False)
        Invoke( _
            Sub()
                txtProgMultipla.Value = 1
                pctUsb.Image = My.Resources.NO_USB24
                btnConferma.Enabled = False
                txtProgMultipla.Visible = False
                lblProgMultipla.Visible = False
            End Sub _
        )
        TimerConnessione.Enabled = True
    End Sub

    ''' <summary>
    ''' Byte 0 of each packet selects the command and byte 1 its result. Card and BipReady data is
    ''' displayed only on ACK, and result codes not listed for a command are ignored without any
    ''' message.
    ''' </summary>
    Private Sub ElaboraMessaggio(ByVal messaggio() As Byte)
        Select Case messaggio(0)
            Case Declaration.BiCommandTypeCode.BipReady
                If messaggio(1) = Declaration.BiResultOperation.ACK Then
                    VisualizzaCard(messaggio)
                End If
            Case Declaration.BiCommandTypeCode.ScriviCard
                If messaggio(1) = Declaration.BiResultOperation.ACK Then
                    ' Multi-programming countdown: with txtProgMultipla at 3, the first ACK leaves
                    ' 2, the second leaves 1, and the third ACK takes the Else branch, hides the
                    ' panel and reports completion.
                    If txtProgMultipla.Value > 1 Then
                        Invoke(
                            Sub()
                                txtProgMultipla.Value -= 1
                                InProgrammazione(True)
                            End Sub
                        )
                    Else
                        InProgrammazione(False)
                        ' The counter is reset to 1 so that the next write starts as a single
                        ' programming unless the user changes it.
                        Invoke(Sub() txtProgMultipla.Value = 1)
                        MessageBox.Show(cult.GetString("ProgrammingDone"), cult.GetString("Ok"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ElseIf messaggio(1) = Declaration.BiResultOperation.NACK Then
                    MessageBox.Show(cult.GetString("CardWritingError"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf messaggio(1) = Declaration.BiResultOperation.NACK_ProfiloCardNonCorretto Then
                    MessageBox.Show(cult.GetString("WrongCardProfile"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Case Declaration.BiCommandTypeCode.CardLetta
                If messaggio(1) = Declaration.BiResultOperation.ACK Then
                    VisualizzaCard(messaggio)
                ElseIf messaggio(1) = Declaration.BiResultOperation.NACK Then
                    MessageBox.Show(cult.GetString("CardReadingError"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Case Declaration.BiCommandTypeCode.AnnullaOperazione
                If messaggio(1) = Declaration.BiResultOperation.ACK Then
                    InProgrammazione(False)
                    Invoke(Sub() txtProgMultipla.Value = 1)
                End If

            ' Each reply ends the wait in ScriviFw: ACK lets the next packet go, NACK makes
            ' ScriviFw stop the upload.
            Case Declaration.BiCommandTypeCode.FWUpdatingIndirect
                If messaggio(1) = Declaration.BiResultOperation.ACK Then
                    FwTransferFailed = False
                    FwInTransfer = False
                ElseIf messaggio(1) = Declaration.BiResultOperation.NACK Then
                    FwTransferFailed = True
                    FwInTransfer = False
                End If
            Case Declaration.BiCommandTypeCode.FwUpdating_runFromIndirect
                If messaggio(1) = Declaration.BiResultOperation.SOS Then
                    ' The 2-byte value at offset 2 is divided by 64 to get the packet count, for
                    ' example 640 / 64 = 10. "/" gives a Double that is rounded when stored in the
                    ' Integer, so 100 / 64 = 1.5625 becomes 2.
                    RunFromIndirectPckCount = ConvertToInt(messaggio, 2, 2) / 64
                    InTrasmissioneRunFromIndirect(True, 0, RunFromIndirectPckCount)
                ElseIf messaggio(1) = Declaration.BiResultOperation.NACK Then
                    RunFromIndirectPckCount = 0
                    InTrasmissioneRunFromIndirect(False, 0, 0)
                    MessageBox.Show(cult.GetString("ErroreTrasferimentoFw"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf messaggio(1) = Declaration.BiResultOperation.PIP Then
                    ' Each PIP reply advances the bar one step; the index read from bytes 2..3 is
                    ' passed along but InTrasmissioneRunFromIndirect does not use it.
                    InTrasmissioneRunFromIndirect(True, ConvertToInt(messaggio, 2, 2), RunFromIndirectPckCount)
                ElseIf messaggio(1) = Declaration.BiResultOperation.EOS Then
                    RunFromIndirectPckCount = 0
                    InTrasmissioneRunFromIndirect(False, 0, 0)
                    MessageBox.Show(cult.GetString("ProgrammingDone"), cult.GetString("Ok"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' The only entry point into ElaboraMessaggio, so every acknowledgement handled there,
    ''' including those for ScriviCard and firmware packets, arrives through this callback.
    ''' </summary>
    Private Sub unsolicitedMessageReceived(ByVal ar As System.IAsyncResult)
        Dim buffer As Byte()


        ' Skips callbacks whose state is Nothing or an empty byte array; AndAlso binds tighter
        ' than OrElse, so the length test applies only when the state is a Byte().
        If Not (IsNothing(ar.AsyncState) OrElse TypeOf ar.AsyncState Is Byte() AndAlso CType(ar.AsyncState, Byte()).Length = 0) Then
            buffer = ar.AsyncState

            Console.WriteLine("Da Unsollecited : Len=" + CStr(buffer.Length) + " msg=" + ConvertToPrintableHex(buffer, 0, buffer.Length, False))
            ElaboraMessaggio(buffer)
        End If
    End Sub

    ''' <summary>
    ''' Turns the timer off during cleanup, shows the no-USB icon, disables read/write on the parent
    ''' and hides the programming controls, then turns the timer back on so the connection is
    ''' retried.
    ''' </summary>
    Private Sub connectionFailed(ByVal ar As System.IAsyncResult)
        TimerConnessione.Enabled = False
        Invoke( _
            Sub()
                pctUsb.Image = My.Resources.NO_USB24
                padre.AbilitaLetturaScrittura(False)
            End Sub _
        )
        If Not IsNothing(USBDevice) Then
            If USBDevice.isConnected() Then
                USBDevice.disconnect()
            End If
            Invoke( _
           Sub()
               pctUsb.Image = My.Resources.NO_USB24
           End Sub _
            )
        End If

        Invoke( _
            Sub()
                btnConferma.Enabled = False
                txtProgMultipla.Visible = False
                lblProgMultipla.Visible = False
            End Sub _
        )
        TimerConnessione.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves the retry timer disabled, since the device is now connected. The write controls are
    ''' enabled only when a profile editor is already in pnlProfili.
    ''' </summary>
    Private Sub connectionElapsed(ByVal ar As System.IAsyncResult)
        TimerConnessione.Enabled = False

        Invoke( _
            Sub()
                pctUsb.Image = My.Resources.USB24
                btnConferma.Enabled = pnlProfili.Controls.Count <> 0
                txtProgMultipla.Visible = pnlProfili.Controls.Count <> 0
                lblProgMultipla.Visible = pnlProfili.Controls.Count <> 0
                ' Requests device information at once; the BipReady ACK returns through
                ' ElaboraMessaggio and VisualizzaCard into VisualizzaSystemInformations.
                GetBipReadyInformation()

            End Sub _
        )

    End Sub
    ''' <summary>
    ''' Reuses an existing bi_setup control and refreshes its culture, or creates one; in the latter
    ''' case the panel is cleared so that this editor is the only one shown.
    ''' </summary>
    Private Sub VisualizzaCardSetup(ByVal messaggio() As Byte)

        Invoke( _
            Sub()
                Dim bp As bi_setup
                Dim card As setupcard
                Dim CardPresente As Boolean
                SelezionaNodoProdotto("bi_setup")
                CardPresente = pnlProfili.Controls.Find("bi_setup", True).Length > 0
                If CardPresente Then
                    bp = pnlProfili.Controls.Find("bi_setup", True)(0)
                    bp.culture = culture
                Else
                    bp = New bi_setup(culture)
                End If
                bp.padre = Me
                lblActiveProfile.Text = bp.Title
                card = New setupcard
                ' An antibump value of 0 at bytes 16..17 means disabled; any other value enables
                ' it and is kept as the value.
                card.AntibumpValue = ConvertToInt(messaggio, 16, 2)
                If (card.AntibumpValue = 0) Then
                    card.AntibumpEnabled = False
                Else
                    card.AntibumpEnabled = True
                End If
                ' Offsets mirror the layout written by PreparaScritturaCardSetup: 16..17 antibump,
                ' 18..20 machine code, 21 and 22 flag bytes, 23 sottoscorta, 24..25 stroke value.
                card.CodiceMacchina = ConvertToInt(messaggio, 18, 3)
                card.SottoscortaValue = CInt(messaggio(23))
                card.ValoreBattuta = ConvertToInt(messaggio, 24, 2)
                ' Bit positions in byte 21 match the SetBit calls in PreparaScritturaCardSetup.
                ' Bit 4 is not read here and is always written as 0.
                card.AbilitaResetGestore = ExamineBit(messaggio(21), 0)
                card.AbilitaResetLog = ExamineBit(messaggio(21), 1)
                card.AbilitaResetRicaricheDaUltimoAudit = ExamineBit(messaggio(21), 2)
                card.AbilitaResetRicaricheStorico = ExamineBit(messaggio(21), 3)
                card.AbilitaResetCredito = ExamineBit(messaggio(21), 5)
                card.AbilitaResetBattuteDaUltimoAudit = ExamineBit(messaggio(21), 6)
                card.AbilitaResetBattuteStorico = ExamineBit(messaggio(21), 7)

                ' The master reset flag is derived rather than stored: it is true when any of the
                ' seven reset bits is set, for example only bit 6 of byte 21.
                If card.AbilitaResetGestore Or
                        card.AbilitaResetLog Or
                        card.AbilitaResetRicaricheDaUltimoAudit Or
                        card.AbilitaResetRicaricheStorico Or
                        card.AbilitaResetCredito Or
                        card.AbilitaResetBattuteDaUltimoAudit Or
                        card.AbilitaResetBattuteStorico Then
                    card.AbilitaReset = True
                Else
                    card.AbilitaReset = False

                End If

                ' Bit 0 of byte 22 is not read; PreparaScritturaCardSetup always writes it as 0.
                card.AbilitaDeconto = ExamineBit(messaggio(22), 1)
                card.UsaValori = ExamineBit(messaggio(22), 2)
                card.PompaAttivaSeCreditoPositivo = ExamineBit(messaggio(22), 3)
                card.SottoscortaEnabled = ExamineBit(messaggio(22), 4)
                card.AbilitaConteggioCredito = ExamineBit(messaggio(22), 5)
                card.SegnalePompaNormalmenteAlto = ExamineBit(messaggio(22), 6)
                card.TastoNormalmenteChiuso = ExamineBit(messaggio(22), 7)

                bp.SetMyCard(card)
                ' Only a newly created control needs adding; a reused one is already in the panel
                ' and has just been refilled.
                If Not CardPresente Then
                    pnlProfili.Controls.Clear()
                    pnlProfili.Controls.Add(bp)
                End If

            End Sub _
        )

    End Sub
    ''' <summary>
    ''' Displays the records collected in DatiReaderLetti between SOS and EOS; messaggio is not read
    ''' here.
    ''' </summary>
    Private Sub VisualizzaCardReader(ByVal DatiLetti As ArrayList, ByVal messaggio() As Byte)
        Invoke( _
            Sub()
                Dim bp As bi_reader
                Dim CardPresente As Boolean

                SelezionaNodoProdotto("bi_reader")
                CardPresente = pnlProfili.Controls.Find("bi_reader", True).Length > 0
                If CardPresente Then
                    bp = pnlProfili.Controls.Find("bi_reader", True)(0)
                    bp.culture = culture
                Else
                    bp = New bi_reader(culture)
                End If
                ' Dock is set on every call, so a reused control also fills the panel.
                bp.Dock = DockStyle.Fill
                bp.padre = Me
                lblActiveProfile.Text = bp.Title

                If Not CardPresente Then
                    pnlProfili.Controls.Clear()
                    pnlProfili.Controls.Add(bp)
                End If

                ' The list is passed after the control is placed in the panel, so the control
                ' receives the data while already visible.
                bp.SetMyCard(DatiLetti)

            End Sub _
        )

    End Sub

    ''' <summary>
    ''' Decodes the card data on the calling thread and touches controls only inside the Invoke
    ''' below; SelezionaNodoProdotto invokes on its own.
    ''' </summary>
    Private Sub VisualizzaCardClone(ByVal messaggio() As Byte)
        Dim bp As bi_clone
        Dim card As Clone
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi_clone")
        CardPresente = pnlProfili.Controls.Find("bi_clone", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_clone", True)(0)
            bp.culture = culture
        Else
            bp = New bi_clone(culture)
        End If
        bp.padre = Me
        card = New Clone
        ' Offsets for a clone card: 16..17 antibump, 18..20 machine code, 21 flags, 22..23 stroke
        ' value, 24..25 credit, 26 sottoscorta.
        card.AntibumpValue = ConvertToInt(messaggio, 16, 2)
        card.CodiceMacchina = ConvertToInt(messaggio, 18, 3)
        card.PompaAttivaSeCreditoPositivo = ExamineBit(messaggio(21), 3)
        card.SottoscortaEnabled = ExamineBit(messaggio(21), 4)
        card.AbilitaConteggioCredito = ExamineBit(messaggio(21), 5)
        card.SegnalePompaNormalmenteAlto = ExamineBit(messaggio(21), 6)
        card.TastoNormalmenteChiuso = ExamineBit(messaggio(21), 7)
        card.UsaValori = ExamineBit(messaggio(21), 2)
        card.ValoreBattuta = ConvertToInt(messaggio, 22, 2)
        card.AbilitaDeconto = ExamineBit(messaggio(21), 1)


        card.CreditoInMacchinaConsumazioni = ConvertToInt(messaggio, 24, 2)
        ' The value credit is not read separately; it is a copy of the count read from bytes
        ' 24..25.
        card.CreditoInMacchinaValore = card.CreditoInMacchinaConsumazioni
        card.SottoscortaValue = ConvertToInt(messaggio, 26, 1)

        Invoke( _
              Sub()
                  bp.SetMyCard(card)
                  lblActiveProfile.Text = bp.Title

                  If Not CardPresente Then
                      pnlProfili.Controls.Clear()
                      pnlProfili.Controls.Add(bp)
                  End If

              End Sub _
          )

    End Sub

    ''' <summary>
    ''' The operator card carries two fields: quantity per kit at bytes 16..17 and kit number at
    ''' bytes 18..20, the same positions PreparaScritturaCardOperatore writes.
    ''' </summary>
    Private Sub VisualizzaCardOperatore(ByVal messaggio() As Byte)
        Dim bp As bi_operatore
        Dim card As OperatorCard
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi_operatore")
        CardPresente = pnlProfili.Controls.Find("bi_operatore", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_operatore", True)(0)
            bp.culture = culture
        Else
            bp = New bi_operatore(culture)
        End If
        bp.padre = Me
        card = New OperatorCard
        card.QuantitaXKit = ConvertToInt(messaggio, 16, 2)
        card.NumeroKIT = ConvertToInt(messaggio, 18, 3)

        Invoke( _
               Sub()
                   bp.SetMyCard(card)
                   lblActiveProfile.Text = bp.Title
                   If Not CardPresente Then
                       pnlProfili.Controls.Clear()
                       pnlProfili.Controls.Add(bp)
                   End If

               End Sub _
           )

    End Sub
    ''' <summary>
    ''' Byte 9 is the profile code from the header (see CreateHeaderComando); it decides whether the
    ''' card counts strokes or holds a value.
    ''' </summary>
    Private Sub VisualizzaCardPrepagata(ByVal messaggio() As Byte)
        Dim bp As bi_prepagata
        Dim card As Prepagata
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi_prepagata")
        CardPresente = pnlProfili.Controls.Find("bi_prepagata", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_prepagata", True)(0)
            bp.culture = culture
        Else
            bp = New bi_prepagata(culture)
        End If
        bp.padre = Me
        card = New Prepagata
        card.CodiceProfilo = messaggio(9)
        ' Profile 1 reads stroke count from 18..20 and single-stroke value from 16..17; profile 6
        ' reads only a value from 18..20. Any other code leaves those fields at their defaults.
        Select Case card.CodiceProfilo
            Case 1
                card.AValore = False
                card.Battute = ConvertToInt(messaggio, 18, 3)
                card.ValoreSingolaBattura = ConvertToInt(messaggio, 16, 2)
            Case 6
                card.AValore = True
                card.Valore = ConvertToInt(messaggio, 18, 3)
        End Select

        Invoke( _
               Sub()
                   bp.SetMyCard(card)
                   lblActiveProfile.Text = bp.Title
                   If Not CardPresente Then
                       pnlProfili.Controls.Clear()
                       pnlProfili.Controls.Add(bp)
                   End If

               End Sub _
           )

    End Sub
    ''' <summary>
    ''' A single-use card carries the available strokes at bytes 16..17, mirrored by
    ''' PreparaScritturaCardMonouso.
    ''' </summary>
    Private Sub VisualizzaCardMonouso(ByVal messaggio() As Byte)
        Dim bp As bi_monouso
        Dim card As Monouso
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi_monouso")

        CardPresente = pnlProfili.Controls.Find("bi_monouso", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_monouso", True)(0)
            bp.culture = culture
        Else
            bp = New bi_monouso(culture)
        End If
        bp.padre = Me
        card = New Monouso
        card.BattuteDisponibili = ConvertToInt(messaggio, 16, 2)

        Invoke( _
               Sub()
                   bp.SetMyCard(card)
                   lblActiveProfile.Text = bp.Title
                   If Not CardPresente Then
                       pnlProfili.Controls.Clear()
                       pnlProfili.Controls.Add(bp)
                   End If

               End Sub _
           )

    End Sub
    ''' <summary>
    ''' Profile 2 reads debts as counts and profile 7 as values; both use 3 bytes at 16..18 for
    ''' initial debt and 19..21 for maximum debt.
    ''' </summary>
    Private Sub VisualizzaCardPostpagata(ByVal messaggio() As Byte)
        Dim bp As bi_postpagata
        Dim card As Postpagata
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi_postpagata")
        CardPresente = pnlProfili.Controls.Find("bi_postpagata", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_postpagata", True)(0)
            bp.culture = culture
        Else
            bp = New bi_postpagata(culture)
        End If
        bp.padre = Me
        card = New Postpagata
        card.CodiceProfilo = messaggio(9)
        Select Case card.CodiceProfilo
            Case 2
                card.AValore = False
                card.DebitoInizialeConsumazioni = ConvertToInt(messaggio, 16, 3)
                card.DebitoMassimoConsumazioni = ConvertToInt(messaggio, 19, 3)
            Case 7
                card.AValore = True
                card.DebitoInizialeValore = ConvertToInt(messaggio, 16, 3)
                card.DebitoMassimoValore = ConvertToInt(messaggio, 19, 3)
        End Select

        Invoke( _
                   Sub()
                       bp.SetMyCard(card)
                       lblActiveProfile.Text = bp.Title
                       If Not CardPresente Then
                           pnlProfili.Controls.Clear()
                           pnlProfili.Controls.Add(bp)
                       End If

                   End Sub _
               )

    End Sub

    ''' <summary>
    ''' Selects the "bi" node but looks up and creates the bi_update control, so the node name and
    ''' the control name differ here.
    ''' </summary>
    Private Sub VisualizzaSystemInformations(ByVal messaggio() As Byte)
        Dim bp As bi_update
        Dim info As BiUpdate
        Dim CardPresente As Boolean
        SelezionaNodoProdotto("bi")
        CardPresente = pnlProfili.Controls.Find("bi_update", True).Length > 0
        If CardPresente Then
            bp = pnlProfili.Controls.Find("bi_update", True)(0)
            bp.culture = culture
        Else
            bp = New bi_update(culture)
        End If
        bp.padre = Me
        info = New BiUpdate

        ' Version text is the high byte then the low byte, each as two digits: byte 3 = 1 and byte
        ' 2 = 5 give "01.05".
        info.BipFwVersion = Format(ConvertToInt(messaggio, 3, 1), "00") + "." + Format(ConvertToInt(messaggio, 2, 1), "00")
        ' Serial is the 8 bytes at offsets 4..11 as printable hex; the second device's serial
        ' below uses offsets 14..21.
        info.BipSerial = ConvertToPrintableHex(messaggio, 4, 8, False)

        info.BiFwVersion = Format(ConvertToInt(messaggio, 13, 1), "00") + "." + Format(ConvertToInt(messaggio, 12, 1), "00")
        info.BiSerial = ConvertToPrintableHex(messaggio, 14, 8, False)

        Dim myByte As Byte
        Dim HigherNibble As Integer, LowerNibble As Integer

        myByte = messaggio(22)
        ' Byte 22 is split into two nibbles, each shown as two digits; for example 0x23 gives
        ' "02.03".
        GetTwoNibblefromByte(myByte, HigherNibble, LowerNibble)

        info.FlashVersion = Format(HigherNibble, "00").ToString + "." + Format(LowerNibble, "00").ToString

        Invoke( _
                   Sub()
                       bp.SetInfo(info)
                       lblActiveProfile.Text = bp.Title
                       If Not CardPresente Then
                           pnlProfili.Controls.Clear()
                           pnlProfili.Controls.Add(bp)
                       End If


                   End Sub _
               )

    End Sub

    ''' <summary>
    ''' Decodes at most two 16-byte reader records from one packet. The record count is in byte 3; a
    ''' count above 2 returns an empty list, and a count of 0 also yields none.
    ''' </summary>
    Private Function GetReaderData(ByVal messaggio As Byte()) As ArrayList
        Dim ListaLetture As ArrayList = New ArrayList
        Dim Lettura As Reader
        Dim index As Integer
        If ConvertToInt(messaggio, 3, 1) <= 2 Then
            For index = 0 To ConvertToInt(messaggio, 3, 1) - 1
                Lettura = New Reader
                ' Record ids continue across packets: with byte 4 = 3 and two records, the ids are
                ' 3*2-1+0 = 5 and 6, so each packet covers two consecutive ids.
                Lettura.IdLettura = ConvertToInt(messaggio, 4, 1) * 2 - 1 + index
                ' Record n starts at 16 + 16*n: two bytes stroke value, three bytes machine code,
                ' five 2-byte counters from 21 to 30, and the flag byte at 31. The second record
                ' ends at byte 47, inside the 64-byte packet.
                Lettura.ValoreBattuta = ConvertToInt(messaggio, 16 + (16 * index), 2)
                Lettura.CodiceMacchina = ConvertToInt(messaggio, 18 + (16 * index), 3)
                Lettura.ErogazioniStoriche = ConvertToInt(messaggio, 21 + (16 * index), 2)
                Lettura.ErogazionidaReset = ConvertToInt(messaggio, 23 + (16 * index), 2)
                Lettura.RicaricheStoriche = ConvertToInt(messaggio, 25 + (16 * index), 2)
                Lettura.RicarichedaReset = ConvertToInt(messaggio, 27 + (16 * index), 2)
                Lettura.CreditoInMacchina = ConvertToInt(messaggio, 29 + (16 * index), 2)
                Lettura.AbilitaDeconto = ExamineBit(messaggio(31 + (16 * index)), 1)
                Lettura.UsaValori = ExamineBit(messaggio(31 + (16 * index)), 2)
                Lettura.PompaAttivaSeCreditoPositivo = ExamineBit(messaggio(31 + (16 * index)), 3)
                Lettura.SottoscortaEnabled = ExamineBit(messaggio(31 + (16 * index)), 4)
                Lettura.AbilitaConteggioCredito = ExamineBit(messaggio(31 + (16 * index)), 5)
                Lettura.SegnalePompaNormalmenteAlto = ExamineBit(messaggio(31 + (16 * index)), 6)
                Lettura.TastoNormalmenteChiuso = ExamineBit(messaggio(31 + (16 * index)), 7)

                ListaLetture.Add(Lettura)

            Next
        End If

        Return ListaLetture
    End Function

    ''' <summary>
    ''' Routes one card or BipReady packet to the matching display. Card packets are shown only when
    ''' the Gestore in bytes 5..8 equals MyBi.Gestore, which is the same place CreateHeaderComando
    ''' writes it.
    ''' </summary>
    Private Sub VisualizzaCard(ByVal messaggio() As Byte)
        ' Kept true for the whole dispatch, during which SelezionaNodoProdotto changes the
        ' parent's tree selection, and cleared at the end.
        padre.CalledByCard = True
        If messaggio(0) = Declaration.BiCommandTypeCode.BipReady Then
            VisualizzaSystemInformations(messaggio)
        Else

            ' ToUInt32 reads bytes 5..8 in BitConverter order, matching the GetBytes order used
            ' when the header is built.
            If MyBi.Gestore = BitConverter.ToUInt32(messaggio, 5) Then
                Select Case messaggio(9)
                    Case Declaration.BiProfiliCard.Setup : VisualizzaCardSetup(messaggio)
                    Case Declaration.BiProfiliCard.Reader
                        ' Reader data spans several packets: SOS clears the buffer and its records
                        ' are appended like any middle packet, while EOS only displays what has
                        ' been collected.
                        If (messaggio(10) = Declaration.BiResultOperation.EOS) Then
                            VisualizzaCardReader(DatiReaderLetti, messaggio)

                        Else
                            If (messaggio(10) = Declaration.BiResultOperation.SOS) Then
                                DatiReaderLetti.Clear()

                            End If
                            Dim Dati As ArrayList = New ArrayList
                            Dim indice As Integer
                            Dati = GetReaderData(messaggio)
                            For indice = 0 To Dati.Count - 1
                                DatiReaderLetti.Add(Dati(indice))
                            Next

                        End If
                    Case Declaration.BiProfiliCard.PrepagataConsumazioni, Declaration.BiProfiliCard.PrepagataValore : VisualizzaCardPrepagata(messaggio)
                    Case Declaration.BiProfiliCard.PostpagataConsumazioni, Declaration.BiProfiliCard.PostpagataValore : VisualizzaCardPostpagata(messaggio)
                    Case Declaration.BiProfiliCard.Operatore : VisualizzaCardOperatore(messaggio)
                    Case Declaration.BiProfiliCard.Monouso : VisualizzaCardMonouso(messaggio)
                    Case Declaration.BiProfiliCard.Clone : VisualizzaCardClone(messaggio)
                    Case Else
                End Select
            Else
                ' On a Gestore mismatch a reader sequence is cancelled on the device with
                ' AnnullaLettura, except for packets whose byte 10 is 170; other profiles only
                ' show the error.
                If messaggio(9) = Declaration.BiProfiliCard.Reader Then
                    If messaggio(10) <> 170 Then
                        AnnullaLettura()
                        MessageBox.Show(cult.GetString("WrongManagerCode"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                Else
                    MessageBox.Show(cult.GetString("WrongManagerCode"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        padre.CalledByCard = False

    End Sub

    ''' <summary>
    ''' Packs the setup editor's card into a ScriviCard packet. Card data starts in block 2, so
    ''' packet bytes 16 onward use the offsets that VisualizzaCardSetup reads back.
    ''' </summary>
    Private Sub PreparaScritturaCardSetup()
        Dim WriteBlock(7) As Object
        Dim ValoreBattuta(3) As Byte, Matricola(3) As Byte, Sottoscorta(3) As Byte, ByteArray(1) As Byte
        Dim card As setupcard
        Dim mySetupControl As bi_setup

        card = New setupcard

        mySetupControl = pnlProfili.Controls.Find("bi_setup", True)(0)
        If Not IsNothing(mySetupControl) Then
            card = mySetupControl.GetMyCard()
            ' Header: sector 1, block 0, page 1, one page, result 0, and the remaining programming
            ' count from txtProgMultipla, which the device reply drives down in ElaboraMessaggio.
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

            ' GetBytes puts the low byte first on little-endian hardware, so taking index 1 then 0
            ' sends the high byte first: 300 (0x012C) is written as 01 2C.
            ValoreBattuta = BitConverter.GetBytes(card.AntibumpValue)
            ByteArray(0) = 0

            SetBit(ByteArray(0), 0, card.AbilitaResetGestore)
            SetBit(ByteArray(0), 1, card.AbilitaResetLog)
            SetBit(ByteArray(0), 2, card.AbilitaResetRicaricheDaUltimoAudit)
            SetBit(ByteArray(0), 3, card.AbilitaResetRicaricheStorico)
            SetBit(ByteArray(0), 4, False)
            SetBit(ByteArray(0), 5, card.AbilitaResetCredito)
            SetBit(ByteArray(0), 6, card.AbilitaResetBattuteDaUltimoAudit)
            SetBit(ByteArray(0), 7, card.AbilitaResetBattuteStorico)

            ByteArray(1) = 0

            SetBit(ByteArray(1), 0, False)
            SetBit(ByteArray(1), 1, card.AbilitaDeconto)
            SetBit(ByteArray(1), 2, card.UsaValori)
            SetBit(ByteArray(1), 3, card.PompaAttivaSeCreditoPositivo)
            SetBit(ByteArray(1), 4, card.SottoscortaEnabled)
            SetBit(ByteArray(1), 5, card.AbilitaConteggioCredito)
            SetBit(ByteArray(1), 6, card.SegnalePompaNormalmenteAlto)
            SetBit(ByteArray(1), 7, card.TastoNormalmenteChiuso)

            Matricola = BitConverter.GetBytes(card.CodiceMacchina)
            Sottoscorta = BitConverter.GetBytes(card.SottoscortaValue)
            Dim ValoreDecimale As Integer
            ' Removes the comma from the value's text before parsing, so a stroke value rendered
            ' as "2,50" is sent as 250.
            ValoreDecimale = Integer.Parse(card.ValoreBattuta.ToString.Replace(",", "").Trim)

            ' Block 2 becomes packet bytes 16..23: antibump high and low, machine code as three
            ' bytes high first, reset flags, option flags, and the low byte of sottoscorta.
            WriteBlock(2) = {ValoreBattuta(1), ValoreBattuta(0), Matricola(2), Matricola(1), Matricola(0), ByteArray(0), ByteArray(1), Sottoscorta(0)}
            ' The stroke value goes in packet bytes 24..25, high byte first; the rest of the
            ' packet is zero.
            WriteBlock(3) = New Byte() {BitConverter.GetBytes(ValoreDecimale)(1), BitConverter.GetBytes(ValoreDecimale)(0), 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If

    End Sub
    ''' <summary>
    ''' Writes quantity per kit as two bytes and kit number as three bytes, high byte first, at
    ''' packet bytes 16..20.
    ''' </summary>
    Private Sub PreparaScritturaCardOperatore()
        Dim WriteBlock(7) As Object
        Dim Quantita(3) As Byte, KitNumber(3) As Byte
        Dim card As OperatorCard
        Dim myoperatorControl As bi_operatore

        card = New OperatorCard

        'quantitè x Kit
        'numero Kit
        myoperatorControl = pnlProfili.Controls.Find("bi_operatore", True)(0)
        If Not IsNothing(myoperatorControl) Then
            card = myoperatorControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))


            Quantita = BitConverter.GetBytes(card.QuantitaXKit)
            KitNumber = BitConverter.GetBytes(card.NumeroKIT)
            WriteBlock(2) = New Byte() {Quantita(1), Quantita(0), KitNumber(2), KitNumber(1), KitNumber(0), 0, 0, 0}
            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If

    End Sub
    ''' <summary>
    ''' A reader card write sends only the header with sector, block and page fields all 0; no data
    ''' blocks are filled.
    ''' </summary>
    Private Sub PreparaScritturaCardReader()

        Dim WriteBlock(7) As Object
        Dim card As Reader
        Dim myreadersControl As bi_reader

        card = New Reader

        myreadersControl = pnlProfili.Controls.Find("bi_reader", True)(0)
        If Not IsNothing(myreadersControl) Then
            myreadersControl.Dock = DockStyle.Fill
            card = myreadersControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 0, 0, 0, 0, 0, Integer.Parse(txtProgMultipla.Value))

            WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If
    End Sub

    ''' <summary>
    ''' A clone write sends the standard card header with every data block zero.
    ''' </summary>
    Private Sub PreparaScritturaCardClone()
        Dim WriteBlock(7) As Object
        Dim card As Clone
        Dim myControl As bi_clone

        card = New Clone

        myControl = pnlProfili.Controls.Find("bi_clone", True)(0)
        If Not IsNothing(myControl) Then
            card = myControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

            WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If

    End Sub
    ''' <summary>
    ''' Splits the firmware into one 64-byte packet per FwPacket entry and hands the whole list to a
    ''' worker thread, so the UI thread is not blocked while ScriviFw waits for each reply.
    ''' </summary>
    Private Sub PreparaFwUpload()
        Dim WriteBlock(7) As Object
        Dim Dimensioni() As Byte, CodiceProfilo As Byte
        Dim myUpdateControl As bi_update
        Dim BlockCollection As ArrayList = New ArrayList
        Dim info As BiUpdate

        info = New BiUpdate
        myUpdateControl = pnlProfili.Controls.Find("bi_update", True)(0)
        If Not IsNothing(myUpdateControl) Then
            info = myUpdateControl.GetMyData()
            ' The total packet count goes into header bytes 4..5 low byte first, unlike card data:
            ' 300 packets give 2C 01.
            Dimensioni = BitConverter.GetBytes(info.FwPacket.Count)
            BlockCollection.Clear()
            For index As Integer = 0 To info.FwPacket.Count - 1
                Dim ArrayToAdd(7) As Object
                ' Packs the first two and next two characters of BiFwVersion into one byte, so
                ' that string must start with four digits, for example "0105".
                MakeByteFrom2Word(CodiceProfilo, CInt(info.BiFwVersion.Substring(0, 2)), CInt(info.BiFwVersion.Substring(2, 2)))

                ' Header block: bytes 1..2 carry the packet index low byte first, bytes 4..5 the
                ' packet count, and byte 7 the packed version.
                WriteBlock(0) = New Byte() {8, BitConverter.GetBytes(index)(0), BitConverter.GetBytes(index)(1), 32, _
                                 Dimensioni(0), Dimensioni(1), 27, CodiceProfilo}
                WriteBlock(1) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

                ' Copies bytes 0..31 of the firmware chunk into blocks 1..4, packet bytes 8..39,
                ' so every FwPacket entry must hold at least 32 bytes.
                For i As Integer = 0 To 3
                    For j As Integer = 0 To 7
                        WriteBlock(1 + i)(j) = CType(info.FwPacket(index), Byte())(i * 8 + j)
                    Next
                Next

                WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                Array.Clear(ArrayToAdd, 0, ArrayToAdd.Length)
                ' New block arrays are created on every pass, so the references copied into
                ' ArrayToAdd stay distinct per packet. Refilling the same arrays instead would
                ' make every queued packet share the last chunk's bytes.
                Array.Copy(WriteBlock, ArrayToAdd, 8)
                BlockCollection.Add(ArrayToAdd)

            Next
            Dim ScriviFwProc As New ParameterizedThreadStart(AddressOf ScriviFw)
            Dim FwThread As New Thread(ScriviFwProc)
            FwThread.Start(BlockCollection)

        End If

    End Sub
    ''' <summary>
    ''' Writes available strokes as two bytes high first at bytes 16..17, followed by the constant 1
    ''' as three bytes (00 00 01) at bytes 18..20.
    ''' </summary>
    Private Sub PreparaScritturaCardMonouso()
        Dim WriteBlock(7) As Object
        Dim Quantita(3) As Byte, KitNumber(3) As Byte
        Dim card As Monouso
        Dim mymonousoControl As bi_monouso

        card = New Monouso

        mymonousoControl = pnlProfili.Controls.Find("bi_monouso", True)(0)
        If Not IsNothing(mymonousoControl) Then
            card = mymonousoControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

            Quantita = BitConverter.GetBytes(card.BattuteDisponibili)
            KitNumber = BitConverter.GetBytes(1)
            WriteBlock(2) = New Byte() {Quantita(1), Quantita(0), KitNumber(2), KitNumber(1), KitNumber(0), 0, 0, 0}
            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If

    End Sub

    ''' <summary>
    ''' Only profiles 1 and 6 fill WriteBlock(2), so the editor's card must carry one of those codes
    ''' for ComponiComando to find all eight blocks.
    ''' </summary>
    Private Sub PreparaScritturaCardPrepagata()
        Dim WriteBlock(7) As Object
        Dim ValoreSingolaBattitura(3) As Byte, BattuteDisponibili(2) As Byte, ValoreDecimale As Integer
        Dim card As Prepagata
        Dim myPrepagataControl As bi_prepagata

        card = New Prepagata

        myPrepagataControl = pnlProfili.Controls.Find("bi_prepagata", True)(0)
        If Not IsNothing(myPrepagataControl) Then
            card = myPrepagataControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

            If card.CodiceProfilo = 1 Then
                ValoreSingolaBattitura = BitConverter.GetBytes(card.Battute)
                BattuteDisponibili = BitConverter.GetBytes(1)
                ' Profile 1 sends the fixed count 1 as 00 01 in bytes 16..17 and card.Battute as
                ' three bytes high first in bytes 18..20.
                WriteBlock(2) = New Byte() {BattuteDisponibili(1), BattuteDisponibili(0), ValoreSingolaBattitura(2), ValoreSingolaBattitura(1), ValoreSingolaBattitura(0), 0, 0, 0}
            ElseIf card.CodiceProfilo = 6 Then
                ' Profile 6 sends the value with the comma removed, for example "12,00" becomes
                ' 1200, as three bytes at 18..20, with bytes 16..17 zero.
                ValoreDecimale = Integer.Parse(card.Valore.ToString.Replace(",", "").Trim)
                ValoreSingolaBattitura = BitConverter.GetBytes(ValoreDecimale)
                WriteBlock(2) = New Byte() {0, 0, ValoreSingolaBattitura(2), ValoreSingolaBattitura(1), ValoreSingolaBattitura(0), 0, 0, 0}
            End If

            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If
    End Sub

    Private Sub PreparaScritturaCardPostpagata()
        Dim WriteBlock(7) As Object
        ' Declared as zeroed 4-byte arrays, so a profile code other than 2 or 7 sends zero debts
        ' instead of failing.
        Dim DebitoIniziale(3) As Byte, DebitoMassimo(3) As Byte
        Dim card As Postpagata
        Dim mypostpagataControl As bi_postpagata

        card = New Postpagata

        mypostpagataControl = pnlProfili.Controls.Find("bi_postpagata", True)(0)
        If Not IsNothing(mypostpagataControl) Then


            card = mypostpagataControl.GetMyCard()
            CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.ScriviCard, BitConverter.GetBytes(card.CodiceProfilo)(0), 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

            If card.CodiceProfilo = 2 Then
                DebitoIniziale = BitConverter.GetBytes(card.DebitoInizialeConsumazioni)
                DebitoMassimo = BitConverter.GetBytes(card.DebitoMassimoConsumazioni)

            ElseIf card.CodiceProfilo = 7 Then
                Dim DebitoInizialeString As String, DebitoMassimoString As String, DebitoInizialeInt As Integer, DebitoMassimoInt As Integer

                DebitoInizialeString = card.DebitoInizialeValore.ToString
                DebitoMassimoString = card.DebitoMassimoValore.ToString

                ' Value debts are sent as the comma-stripped text parsed to an integer, for
                ' example "15,50" becomes 1550.
                DebitoInizialeInt = Integer.Parse(DebitoInizialeString.Replace(",", "").Trim)
                DebitoMassimoInt = Integer.Parse(DebitoMassimoString.Replace(",", "").Trim)

                DebitoIniziale = BitConverter.GetBytes(DebitoInizialeInt)
                DebitoMassimo = BitConverter.GetBytes(DebitoMassimoInt)

            End If

            ' Initial debt goes in bytes 16..18 and maximum debt in 19..21, each three bytes high
            ' first, matching the offsets VisualizzaCardPostpagata reads.
            WriteBlock(2) = New Byte() {DebitoIniziale(2), DebitoIniziale(1), DebitoIniziale(0), DebitoMassimo(2), DebitoMassimo(1), DebitoMassimo(0), 0, 0}

            WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
            WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

            ScriviCard(WriteBlock, True)
        End If
    End Sub

    ''' <summary>
    ''' The selected profile picks the packer; a value matching no case sends nothing, and FwUpdate
    ''' starts the threaded firmware upload instead of a card write.
    ''' </summary>
    Private Sub PreparaScritturaCard()

        Select Case ActiveProfileCode

            Case Declaration.BiProfiliCard.Setup : PreparaScritturaCardSetup()
            Case Declaration.BiProfiliCard.Reader : PreparaScritturaCardReader()
            Case Declaration.BiProfiliCard.PrepagataConsumazioni, Declaration.BiProfiliCard.PrepagataValore : PreparaScritturaCardPrepagata()
            Case Declaration.BiProfiliCard.PostpagataConsumazioni, Declaration.BiProfiliCard.PostpagataValore : PreparaScritturaCardPostpagata()
            Case Declaration.BiProfiliCard.Operatore : PreparaScritturaCardOperatore()
            Case Declaration.BiProfiliCard.Monouso : PreparaScritturaCardMonouso()
            Case Declaration.BiProfiliCard.Clone : PreparaScritturaCardClone()
            Case Declaration.BiProfiliCard.FwUpdate : PreparaFwUpload()

        End Select
    End Sub
    ''' <summary>
    ''' Runs on the worker thread started by PreparaFwUpload and sends packets strictly one at a
    ''' time. Each packet waits for a FWUpdatingIndirect reply or the 5 s timeout before the next
    ''' one is sent.
    ''' </summary>
    Private Sub ScriviFw(ByVal BlockCollection As ArrayList)
        If BlockCollection.Count > 0 Then
            For index As Integer = 0 To BlockCollection.Count - 1
                Dim pkt(63) As Byte
                pkt = ComponiComando(BlockCollection(index))

                ' Progress is updated before sending, so with 10 packets the bar advances to 1 of
                ' 10 as the first packet goes out.
                InTrasmissioneDati(True, index + 1, BlockCollection.Count)
                ' Set before sendCommand so that a reply arriving quickly, which clears the flag,
                ' cannot be overwritten afterwards.
                FwInTransfer = True
                USBDevice.sendCommand(pkt, AddressOf Me.writeCommandElapsed, AddressOf Me.writeCommandError)
                ' Enabling the stopped timer starts a fresh 5000 ms interval for each packet.
                TimeoutFwTransfer.Enabled = True
                ' Spins until ElaboraMessaggio or TimeoutFwTransfer_elapsed clears FwInTransfer;
                ' both run on other threads, which is why the flag is a shared field.
                While FwInTransfer
                End While
                TimeoutFwTransfer.Enabled = False
                ' A NACK or timeout ends the loop early, so the remaining packets are not sent and
                ' the failure message below is shown.
                If FwTransferFailed Then
                    InTrasmissioneDati(False, 0, 0)
                    Exit For
                End If
            Next

            InTrasmissioneDati(False, 0, 0)
            If FwTransferFailed Then
                MessageBox.Show(cult.GetString("ErroreTrasferimentoFw"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(cult.GetString("TrasferimentoFwOK"), cult.GetString("Firmware_update"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            ' An empty collection, meaning a firmware with no packets, only shows the "not
            ' present" notice.
            MessageBox.Show(cult.GetString("Fwnotpresent"), cult.GetString("Firmware_update"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Joins the eight blocks into one 64-byte packet and sends it. IsCard True shows the
    ''' programming overlay first, while control commands such as BipReady and AnnullaLettura pass
    ''' False and leave the UI as it is.
    ''' </summary>
    Private Sub ScriviCard(ByVal WriteBlock As Object(), Optional IsCard As Boolean = True)
        Dim pkt(63) As Byte

        pkt = ComponiComando(WriteBlock)

        If IsCard Then
            InProgrammazione(True)
        End If
        USBDevice.sendCommand(pkt, AddressOf Me.writeCommandElapsed, AddressOf Me.writeCommandError)


    End Sub

    ''' <summary>
    ''' Builds the first ten bytes of every command: command, result, programming count, packed
    ''' sector/block, packed page/count, and the four Gestore bytes across the block boundary, then
    ''' the card profile at byte 9. Every value must fit in one byte.
    ''' </summary>
    Private Sub CreateHeaderComando(ByRef WriteBlock0 As Byte(), ByRef WriteBlock1 As Byte(), _
                                    ByVal CommadType As Declaration.BiCommandTypeCode, _
                                    ByVal ProfiloCard As Byte, _
                                    ByVal SectorIndex As Integer, ByVal BlockIndex As Integer, _
                                    ByVal PageID As Integer, ByVal PageCount As Integer, _
                                    ByVal ResultOperation As Integer, ByVal NumeroProgrammazioni As Integer)
        Dim GestoreArray(3) As Byte
        ' Only the first four bytes returned by GetBytes are used, in the same order that
        ' VisualizzaCard reads back with ToUInt32 at offset 5.
        GestoreArray = BitConverter.GetBytes(MyBi.Gestore)
        Dim sectorblockbyte As Byte
        MakeByteFrom2Word(sectorblockbyte, SectorIndex, BlockIndex)

        Dim pageNBytes As Byte
        MakeByteFrom2Word(pageNBytes, PageID, PageCount)

        ' Gestore bytes 0..2 end block 0 (packet bytes 5..7) and byte 3 starts block 1 (packet
        ' byte 8), so the profile code lands at packet byte 9.
        WriteBlock0 = {CommadType, ResultOperation, NumeroProgrammazioni, sectorblockbyte, pageNBytes, _
                         GestoreArray(0), GestoreArray(1), GestoreArray(2)}
        WriteBlock1 = {GestoreArray(3), ProfiloCard, 0, 0, 0, 0, 0, 0}

    End Sub

    ''' <summary>
    ''' Sends AnnullaOperazione with the overlay shown; its ACK in ElaboraMessaggio hides the
    ''' overlay and resets the counter to 1.
    ''' </summary>
    Private Sub InviaComandoAnnulla()
        Dim WriteBlock(7) As Object
        CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.AnnullaOperazione, 0, 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

        WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

        ScriviCard(WriteBlock, True)
    End Sub
    ''' <summary>
    ''' Same cancel packet as InviaComandoAnnulla, but sent without showing the programming overlay,
    ''' because it is used from a display path rather than a user write.
    ''' </summary>
    Private Sub AnnullaLettura()
        Dim WriteBlock(7) As Object
        CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.AnnullaOperazione, 0, 1, 0, 1, 1, 0, Integer.Parse(txtProgMultipla.Value))

        WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

        ScriviCard(WriteBlock, False)

    End Sub

    ''' <summary>
    ''' Passed to sendCommand as completion callbacks; device replies are handled in
    ''' ElaboraMessaggio via unsolicitedMessageReceived rather than here.
    ''' </summary>
    Private Sub writeCommandError(ByVal ar As System.IAsyncResult)
    End Sub


    Private Sub writeCommandElapsed(ByVal ar As System.IAsyncResult)
    End Sub

    ''' <summary>
    ''' Copies block i to packet bytes i*8..i*8+7. All eight entries must be set and hold at least 8
    ''' bytes each, or Array.Copy throws.
    ''' </summary>
    Private Function ComponiComando(ByVal BlockArray As Object()) As Byte()
        Dim buf(63) As Byte
        For index As Integer = 0 To 7
            Array.Copy(BlockArray(index), 0, buf, index * 8, 8)
        Next
        Return buf
    End Function


    Private Sub btnConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConferma.Click

        ' Sends one packet for card profiles; repeating it for multiple programmings depends on
        ' the count carried in the header and on the ACK replies handled in ElaboraMessaggio.
        PreparaScritturaCard()
    End Sub

    ''' <summary>
    ''' Selects the first node with this name anywhere in the parent's tree, searching child nodes
    ''' too; a name with no node makes the (0) index throw.
    ''' </summary>
    Private Sub SelezionaNodoProdotto(ByVal Nome As String)
        Invoke( _
            Sub()
                padre.trv.SelectedNode = padre.trv.Nodes.Find(Nome, True)(0)
            End Sub _
        )

    End Sub

    ''' <summary>
    ''' Asks the device for its status and versions; the reply comes back as BipReady with ACK and
    ''' ends in VisualizzaSystemInformations.
    ''' </summary>
    Public Sub GetBipReadyInformation()
        Dim WriteBlock(7) As Object

        CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.BipReady, 0, 0, 0, 0, 0, 0, 0)

        WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

        ScriviCard(WriteBlock, False)
    End Sub
    ''' <summary>
    ''' Starts the run-from-indirect step; the device answers with SOS (size), PIP (progress) and
    ''' EOS (done), or with NACK, all handled in ElaboraMessaggio.
    ''' </summary>
    Public Sub InviaComandorunFromIndirect()
        Dim WriteBlock(7) As Object

        CreateHeaderComando(WriteBlock(0), WriteBlock(1), Declaration.BiCommandTypeCode.FwUpdating_runFromIndirect, 0, 0, 0, 0, 0, 0, 0)

        WriteBlock(2) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(3) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(4) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(5) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(6) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
        WriteBlock(7) = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

        ScriviCard(WriteBlock, False)
    End Sub

    Private Sub Bi_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
    End Sub
End Class
