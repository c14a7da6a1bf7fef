' Configures, reads and reflashes a device over USB from a user control, and saves its settings as
' profile files. Writing has two modes: in server mode the user's stored numbers are copied onto
' MyCydetro and the web service is checked for an integrated SIM, while in local mode the form
' fields are validated first; both modes end with a WriteAll USB command. Firmware comes from a
' chosen encrypted file or from the server and is split into 32-byte command packets. The packets
' are sent on a worker thread that moves a progress bar, whose setters marshal back to the UI
' thread with Invoke. Profiles are written through the shared XMLUtil.Util by setting its file
' name and then its keys.
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Resources
Imports System.Data.SqlClient


Partial Public Class Cydetro
    Inherits UserControl


#Region "Metodi di scrittura e lettura dei parametri dell'apparecchio"

    ''' <summary>
    ''' Checks the settings and then writes every parameter to the device with WriteAll. Server mode
    ''' takes its numbers from Main.utente and needs a valid response from the web service. Local
    ''' mode collects every form error into one message, so the user sees them all at once instead
    ''' of one per attempt.
    ''' </summary>
    Private Sub ScriviDati()
        Dim parametriok As Boolean = True
        Dim errorMessage As String = ""
        Dim simPresente As Boolean = False
        Dim telefonoOk As Boolean = True

        ' Server mode cannot go on without a logged-in user who has a NumeroRicarica10_Server
        ' value, because the server recharge numbers below come from that user.
        If rdoServer.Checked Then

            If Not IsNothing(Main.utente) Then
                If Main.utente.NumeroRicarica10_Server = "" Then
                    MessageBox.Show(cult.GetString("server_noportal") & vbNewLine & cult.GetString("impossibile_programmare"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            Else
                MessageBox.Show(cult.GetString("server_noportal") & vbNewLine & cult.GetString("impossibile_programmare"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If



            MyCydetro.NumeroRicarica = Main.utente.NumeroRicarica
            MyCydetro.PrefissoRicarica = Main.utente.PrefissoRicarica
            MyCydetro.NumeroRicarica10_Server = Main.utente.NumeroRicarica10_Server
            MyCydetro.PrefissoRicarica10_Server = Main.utente.PrefissoRicarica10_Server
            MyCydetro.NumeroRicarica100_Server = Main.utente.NumeroRicarica100_Server
            MyCydetro.PrefissoRicarica100_Server = Main.utente.PrefissoRicarica100_Server
            MyCydetro.NumeroRicarica5_Server = Main.utente.NumeroRicarica5_Server
            MyCydetro.PrefissoRicarica5_Server = Main.utente.PrefissoRicarica5_Server
            MyCydetro.NumeroRicarica50_Server = Main.utente.NumeroRicarica50_Server
            MyCydetro.PrefissoRicarica50_Server = Main.utente.PrefissoRicarica50_Server
            MyCydetro.NumeroAzzera = Main.utente.NumeroAzzera
            MyCydetro.PrefissoAzzera = Main.utente.PrefissoAzzera
            MyCydetro.NumeroAck = Main.utente.NumeroAck
            MyCydetro.PrefissoAck = Main.utente.PrefissoAck
            MyCydetro.NumeroStat = Main.utente.NumeroStat
            MyCydetro.PrefissoStat = Main.utente.PrefissoStat

            ' The low-stock number is copied only to firmware at or above
            ' MinimumNoAutonomoVersion; older firmware gets empty strings. New Version throws on
            ' an empty or malformed VersioneFW.
            If New Version(MyCydetro.VersioneFW) >= Declaration.MinimumNoAutonomoVersion() Then
                MyCydetro.NumeroSottoscorta = Main.utente.NumeroSMS
                MyCydetro.PrefissoSottoscorta = Main.utente.PrefissoSMS
            Else
                MyCydetro.NumeroSottoscorta = ""
                MyCydetro.PrefissoSottoscorta = ""
            End If

        Else

            ' A ticked CUT with a value of 0 is rejected. Unticking CUT resets the value to 0, so
            ' this case is reached only when the box is ticked.
            If chkCUT.Checked = True And valCUT.Value = 0 Then
                parametriok = False
                errorMessage = errorMessage & cult.GetString("cut_notset") & vbNewLine
            End If

            ' The statistics prefix is required whether or not statistics are enabled, while the
            ' number is only required when they are.
            If IsNothing(cmbPrefissoStatistiche.SelectedItem) Then
                parametriok = False
                errorMessage = errorMessage & cult.GetString("stat_noprefix") & vbNewLine
            End If

            If chkAbilitaStatistiche.Checked = True And txtNumStatistiche.Text.Trim.Length = 0 Then
                parametriok = False
                errorMessage = errorMessage & cult.GetString("stat_nonumber") & vbNewLine
            End If

            If chkAbilitaDeconto.Checked = True Then


                If IsNothing(cmbPrefissoRicarica.SelectedItem) Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("ricarica_noprefix") & vbNewLine
                End If

                If txtNumRicarica.Text.Trim.Length = 0 Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("ricarica_nonumber") & vbNewLine
                End If

                If IsNothing(cmbPrefissoAzzeramento.SelectedItem) Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("azz_noprefix") & vbNewLine
                End If

                If txtNumAzzeramento.Text.Trim.Length = 0 Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("azz_nonumber") & vbNewLine
                End If

                ' The match is also true when both fields are empty, so two blank numbers add this
                ' message as well as the two missing-number messages.
                If txtNumAzzeramento.Text.Trim = txtNumRicarica.Text.Trim Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("azz_uguale_ric") & vbNewLine
                End If

                If IsNothing(cmbPrefissoSottoscorta.SelectedItem) Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("sotto_noprefix") & vbNewLine
                End If

                ' A low-stock number is required only when the threshold is above 0.
                If numValoreSottoscorta.Value > 0 And txtNumSottoscorta.Text.Trim.Length = 0 Then
                    parametriok = False
                    errorMessage = errorMessage & cult.GetString("sotto_nonumber") & vbNewLine

                End If
            End If
        End If

        ' Only server mode reaches the web service, and validation errors are only collected in
        ' local mode, so parametriok stays True here. Any exception in this block, such as a
        ' network failure, turns into the invalid-device message through telefonoOk.
        If rdoServer.Checked Then

            Try
                Dim WWS As New widuserver.easy
                Dim HSA As New widuserver.ServiceAuthHeader

                HSA.username = Declaration.ServiceValidation_username
                HSA.password = Declaration.ServiceValidation_password
                WWS.ServiceAuthHeaderValue = HSA

                Dim WSCydetro As New widuserver.SVdevice
                simPresente = WWS.SimIntegrata(MyCydetro.Modello, MyCydetro.Seriale, MyCydetro.PrefissoSIM, MyCydetro.TelefonoSIM)
                WSCydetro.Seriale = MyCydetro.Seriale

                ' When the service does not know the serial yet, the device is treated as new and
                ' both its activation and last-recharge dates become now. A known device keeps its
                ' dates unless the last recharge is missing.
                Dim presente As Boolean = WWS.GetSVDevice(WSCydetro, Main.utente)
                If presente Then
                    If IsNothing(WSCydetro.DataUltimaRicarica) Then
                        WSCydetro.DataUltimaRicarica = Now
                    End If
                Else
                    WSCydetro.DataUltimaRicarica = Now
                    WSCydetro.DataAttivazione = Now
                End If

                If simPresente Then
                    ' se dalla verifica vedo che c'è una sim integrata
                    ' controllo il numero di sim e devo controllare sulla frima che siano diversi
                    ' se e così costringo ad inserirlo altrimenti lascio andare oltre

                    If MyCydetro.PrefissoSIM.Length > 0 And MyCydetro.TelefonoSIM.Length > 0 Then
                        WSCydetro.TelefonoSim = MyCydetro.TelefonoSIM
                        WSCydetro.PrefissoSIM = MyCydetro.PrefissoSIM
                    Else
                        telefonoOk = False
                    End If
                Else
                    ' qua va verificato altrimenti va a scrivere da forma e quindi ok
                    ' devo andare sicuramente a farmii dare un numero diverso da quello precedentemente
                    ' caricato nel device
                    Dim f2 As TelefonoSIM
                    ' Without an integrated SIM, the user is asked for the SIM number in a modal
                    ' dialog, prefilled with the server's values when the device is already known.
                    If presente = True Then
                        f2 = New TelefonoSIM(Me, "Cydetro", WSCydetro.TelefonoSim, WSCydetro.PrefissoSIM, culture)
                    Else
                        f2 = New TelefonoSIM(Me, "Cydetro", "", "", culture)
                    End If
                    f2.ShowDialog()
                End If
            Catch ex As Exception
                telefonoOk = False
            End Try

        End If
        ' Validation errors take priority over the phone check, and the USB write starts only when
        ' both pass.
        If parametriok = False Then
            MessageBox.Show(cult.GetString("corregere_parametri") & vbNewLine & vbNewLine & errorMessage, cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Else
            If telefonoOk = False Then
                MessageBox.Show(cult.GetString("dispositivo_nonvalido"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Else
                EseguiComandoUSB(Me, Declaration.Operation.WriteAll, True, False, -1, Nothing, -1, -1, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads every parameter from the device; showResult is passed on so callers can run a silent
    ''' read.
    ''' </summary>
    Private Sub LeggiDati(Optional ByVal showResult As Boolean = True)
        EseguiComandoUSB(Me, Declaration.Operation.ReadAll, showResult, False, -1, Nothing, -1, -1, "")

    End Sub

#End Region

#Region "Aggiornamento FW"

    ''' <summary>
    ''' Firmware is updated from the server only when the device reports a version at or above
    ''' MinimumVersionFwUpdate. An empty version string is refused with the same message.
    ''' </summary>
    Private Sub AggiornaFWWeb()

        If MyCydetro.VersioneFW.Length > 0 Then
            If New Version(MyCydetro.VersioneFW) < Declaration.MinimumVersionFwUpdate() Then
                MessageBox.Show(cult.GetString("fw_noncompatibile_aggiornamento"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Else
            MessageBox.Show(cult.GetString("fw_noncompatibile_aggiornamento"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        EseguiComandoUSB(Me, Declaration.Operation.fwUpdateWeb, ShowResult, False, -1, Nothing, -1, -1, "")
    End Sub

    ''' <summary>
    ''' Same version guard as AggiornaFWWeb, followed by the file-based fwUpdate operation.
    ''' </summary>
    Private Sub AggiornaFW()

        If MyCydetro.VersioneFW.Length > 0 Then
            If New Version(MyCydetro.VersioneFW) < Declaration.MinimumVersionFwUpdate() Then
                MessageBox.Show(cult.GetString("fw_noncompatibile_aggiornamento"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Else
            MessageBox.Show(cult.GetString("fw_noncompatibile_aggiornamento"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        EseguiComandoUSB(Me, Declaration.Operation.fwUpdate, ShowResult, False, -1, Nothing, -1, -1, "")
    End Sub


    Private Sub cmdAggiornaFW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAggiornaFW.Click
        Me.AggiornaFW()
    End Sub

    ''' <summary>
    ''' Runs through EseguiAggiornamentofwWeb on a new thread, but InvokeRequired then re-runs the
    ''' whole body on the UI thread, and the calling thread blocks until it returns. The byte count
    ''' that GetStream leaves in dataindex decides how many packets are built.
    ''' </summary>
    Private Sub EseguiAggiornamentoWeb()
        Dim rawdata(32768) As Byte
        Dim dataindex As Integer = 0
        Dim fwversion As String = "00.00.00"

        If Me.InvokeRequired Then
            Me.Invoke(New EseguiAggiornamentoDelegate(AddressOf EseguiAggiornamentoWeb))
            Exit Sub
        End If

        Dim AlFw As New fwupload.FirmwareImage
        Dim packetlist As New ArrayList
        Dim dtFw As New DataSet

        packetlist.Clear()
        Try
            dtFw = ServiziServer.GetLatestFw(MyCydetro.Modello)
            ' An empty first table means no firmware is stored for this model, and the method ends
            ' without a message.
            If dtFw.Tables(0).Rows.Count > 0 Then
                ' The firmware comes from the first row of the first table and is decrypted in
                ' memory. No model tag is checked here because the server query is made by
                ' MyCydetro.Modello.
                Dim fwstream As New MemoryStream(FileUtil.DecryptToByte(CType(dtFw.Tables(0).Rows(0)("FileFw"), Byte()), "<FW_FILE_KEY>"))
                Dim MyFwFile As New StreamReader(fwstream)
                'Chiamata al modulo di previsualizzazione del file per la verifica del contenuto
                rawdata = AlFw.GetStream(MyFwFile, dataindex, fwversion)

                packetlist = GetPacketFwUpdate(rawdata, dataindex)
                If packetlist.Count > 0 Then
                    ShowResult = True
                    ' The server path passes the version placeholder rather than the fwversion
                    ' read from the image.
                    AvviaInvioPacchettiFW(packetlist, "00.00.00")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(cult.GetString("fwfile_notvalid") & vbNewLine & ex.Message, cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same way as EseguiAggiornamentoWeb, moving itself to the UI thread because it opens
    ''' a file dialog. The chosen file is decrypted, its model tag is checked against the device,
    ''' and its packets are then sent.
    ''' </summary>
    Private Sub EseguiAggiornamento()
        Dim dataindex As Integer = 0
        Dim rawdata(32768) As Byte
        Dim FileFw As New OpenFileDialog
        Dim fwversion As String = "00.00.00"
        Dim modeltagged As String = ""

        If Me.InvokeRequired Then
            Me.Invoke(New EseguiAggiornamentoDelegate(AddressOf EseguiAggiornamento))
            Exit Sub
        End If

        With FileFw
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "Cydetro Firmware Files (*.wfw)|*.wfw"
            .FilterIndex = 1
            .ShowHelp = False
            .Title = "Update Cydetro FW"
            .Multiselect = False
        End With

        Dim AlFw As New fwupload.FirmwareImage
        Dim packetlist As New ArrayList
        packetlist.Clear()

        If FileFw.ShowDialog(Me) = DialogResult.OK And Not IsNothing(FileFw.FileName) Then
            ' Prelevo il file selezionato 

            Dim fwStream As New MemoryStream

            'Assegno il file selezionato ad un MyStream
            Try
                ' A decrypt failure ends the method. Besides the stream, DecryptFileToStream fills
                ' modeltagged, which is checked next.
                fwStream = FileUtil.DecryptFileToStream(FileFw.FileName, "<FW_FILE_KEY>", modeltagged)
            Catch ex As Exception
                MessageBox.Show(cult.GetString("fwfile_notvalid"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            ' The model comes from the first two characters of the second ';'-separated field of
            ' the tag; for example "abc;07xyz" gives "07", which must equal MyCydetro.Modello. A
            ' tag without a ';' is refused as incompatible.
            If modeltagged.Split(";"c).Length > 1 Then
                modeltagged = modeltagged.Split(";"c)(1).Substring(0, 2)
                If modeltagged <> MyCydetro.Modello Then
                    MessageBox.Show(cult.GetString("fwmodel_non_compatibile"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Else
                MessageBox.Show(cult.GetString("fw_noncompatibile"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'Assegno ad uno StreamReader il file selezionato per controllare il contenuto
            Dim MyFwFile As New StreamReader(fwStream)

            If Not IsNothing(MyFwFile) Then

                'Chiamata al modulo di previsualizzazione del file per la verifica del contenuto
                rawdata = AlFw.GetStream(MyFwFile, dataindex, fwversion)

                'Predispongo i packetlist per l'aggiornamento
                packetlist = Me.GetPacketFwUpdate(rawdata, dataindex)

                'Lancio l'aggiornamento
                Me.ShowResult = True
                Me.AvviaInvioPacchettiFW(packetlist, fwversion)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts the server update on a separate thread. EseguiAggiornamentoWeb then marshals back to
    ''' the UI thread by itself.
    ''' </summary>
    Public Sub EseguiAggiornamentofwWeb()
        Dim t As New Threading.Thread(AddressOf EseguiAggiornamentoWeb)
        t.Start()

    End Sub
    ''' <summary>
    ''' Starts the file update on a separate thread. EseguiAggiornamento then marshals back to the
    ''' UI thread by itself.
    ''' </summary>
    Public Sub EseguiAggiornamentofw()
        Dim t As New Threading.Thread(AddressOf EseguiAggiornamento)
        t.Start()

    End Sub
    ''' <summary>
    ''' Splits the firmware bytes into 32-byte command packets. Each packet holds start byte 250,
    ''' command 199, the operator code, a 2-byte offset, one chunk of data and a parity byte. A last
    ''' packet with command 200 closes the sequence.
    ''' </summary>
    Private Function GetPacketFwUpdate(ByVal fwdata() As Byte, ByVal dataindex As Integer) As ArrayList
        Dim packetlist As New ArrayList
        Dim tempbyte() As Byte
        Dim packetnumber() As Byte
        Dim CommandSet(31) As Byte
        Dim totalpacket As Integer
        Dim gestore As Integer

        packetlist.Clear()
        ' This is the ceiling of dataindex divided by the packet length. For example, with 40
        ' bytes and a length of 16, Int(2.5) gives 2, and 40 Mod 16 = 8 adds one, for 3 packets.
        totalpacket = CInt(CInt(Int(dataindex / Declaration.FW_USBPacketLen)) + IIf((dataindex Mod Declaration.FW_USBPacketLen) > 0, 1, 0))
        gestore = Main.Gestore
        tempbyte = BitConverter.GetBytes(MyCydetro.CodiceGestore)
        packetlist.Clear()

        Dim fwUpdate As New fwupload.FirmwareImage

        For i = 0 To totalpacket - 1
            ' Each packet needs a new array, because the list keeps references; reusing one array
            ' would make every entry the last packet.
            ReDim CommandSet(31)
            CommandSet(Declaration.StartByte_position) = 250
            CommandSet(Declaration.CMDCode_position) = 199

            ' The four bytes from BitConverter are written in reverse, so on a little-endian
            ' machine CodiceGestore goes out most significant byte first.
            For bytecount = 0 To 3
                CommandSet(Declaration.CodGest_position + 3 - bytecount) = tempbyte(bytecount)
            Next

            'Numero pacchetto 
            packetnumber = BitConverter.GetBytes(CShort(Declaration.FW_USBPacketLen * i))
            'Il numero di pacchetto inizia a 00 in BYTE 5 - BYTE 6
            'Ma il primo byte che esce da Tempbyte è 00 normalmente, con la divisione in high e low byte,
            'Dovrei mettere come primo il secondo elemento dell'array e come secondo il primo
            CommandSet(Declaration.PacketNumber_position) = packetnumber(1)
            ' The high byte is written before the low byte. For example, an offset of 256 gives
            ' BitConverter bytes {0, 1}, which are written as 1 then 0.
            CommandSet(Declaration.PacketNumber_position + 1) = packetnumber(0)

            For j = 0 To Declaration.FW_USBPacketLen - 1
                CommandSet(Declaration.DataStart_position + j) = fwdata(i * Declaration.FW_USBPacketLen + j)
            Next

            ' The parity is computed after all other bytes are filled in, since lparity reads the
            ' whole command array.
            CommandSet(Declaration.FW_Parityposition) = fwUpdate.lparity(CommandSet)

            packetlist.Add(CommandSet)
        Next

        ' The closing packet is a copy of the last data packet with only the command code changed
        ' to 200.
        ReDim CommandSet(31)
        Array.Copy(packetlist(packetlist.Count - 1), CommandSet, CommandSet.Length)

        CommandSet(Declaration.CMDCode_position) = 200
        packetlist.Add(CommandSet)

        Return packetlist
    End Function

    ''' <summary>
    ''' Sending runs on its own thread so the UI thread stays free to repaint the progress bar
    ''' through SetProgressBar's Invoke.
    ''' </summary>
    Private Sub AvviaInvioPacchettiFW(ByVal b As ArrayList, ByVal versione As String) 'thread che permette la gestione del refresh della progress bar
        Dim t As New Threading.Thread(Sub() InviaPacchettiFW(b, versione))
        t.Start()
    End Sub

    ''' <summary>
    ''' Sends each packet in order and advances the progress bar, whose maximum is the packet count.
    ''' CommandTosend is set from the packet's offset bytes before each send so the reply can be
    ''' matched.
    ''' </summary>
    Private Sub InviaPacchettiFW(ByVal b As ArrayList, ByVal versione As String) 'procedura che effettivamente invia i pacchetti
        Dim log As String
        Dim i As Int32
        Dim j As Int32

        AbilitaProgressBar(True, "Aggiornamento Fw in corso")
        InizializzaProgressBar(0, b.Count)

        For i = 0 To b.Count - 1
            CommandTosend = utility.ConvertToInt(CType(b(i), Byte()), Declaration.PacketNumber_position, 2)
            SetProgressBar(i)
            log = ""
            For j = 0 To 31
                log = log + b(i)(j).ToString + ":"
            Next
            InviaComandoCydetro(CType(b(i), Byte()), CommandTosend)
            ' No reply is awaited after the last entry, which is the command-200 closing packet
            ' built by GetPacketFwUpdate.
            If i < b.Count - 1 Then
                waitResponse()
            End If

            ' The abort flag is checked only between packets, so a request stops the transfer
            ' after the current packet. The method then calls Errore and returns without the reset
            ' and success steps below.
            If AbortOperation = True Then
                Errore()
                Exit Sub
            End If
        Next
        AbilitaProgressBar(False, "")
        InizializzaProgressBar(0, 1)
        SetProgressBar(0)

        ' The progress bar is reset before the success notice.
        OperazioneOK(False, False, True)
    End Sub

#End Region

#Region "Funzioni per iterazioni sulla progress bar"
    ''' <summary>
    ''' Test routine that steps the bar through 3001 values, with an empty busy loop as the delay
    ''' between steps. It is meant to run on the thread started by AvviaItera, since it would freeze
    ''' the UI thread.
    ''' </summary>
    Private Sub itera()
        Dim interacount As Integer = 3000
        Dim i As Int32
        Dim j As Int32

        InizializzaProgressBar(0, interacount)
        AbilitaProgressBar(True, "Test")

        For i = 0 To interacount

            SetProgressBar(i)
            For j = 0 To 999999
            Next

        Next


        InizializzaProgressBar(0, 1)
        AbilitaProgressBar(False, "")

    End Sub

    ''' <summary>
    ''' Opens a modeless DatiDevice window on the same MyCydetro instance.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New DatiDevice
        f.MyDevice = MyCydetro
        f.Show()
    End Sub

    Private Sub AvviaItera()
        Dim t As New Threading.Thread(AddressOf itera)
        t.Start()
    End Sub
#End Region


#Region "Metodi aggiornamento progress bar"

    ''' <summary>
    ''' Can be called from any thread. It returns silently before the handle exists, because Invoke
    ''' needs a handle, and it re-enters itself on the UI thread when called from elsewhere. Invoke
    ''' is synchronous, so the sender waits for each update.
    ''' </summary>
    Public Sub SetProgressBar(ByVal Value As Integer)
        If Not Me.IsHandleCreated Then
            Exit Sub
        End If
        If Me.InvokeRequired Then
            Me.Invoke(New SetProgressDelegate(AddressOf SetProgressBar), Value)
            Exit Sub
        End If
        Me.pgbInprogrammazione.Value = Value
        Me.pgbInprogrammazione.Refresh()

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Moves the bar forward by one and wraps to Minimum after Maximum. If direct access throws,
    ''' such as from another thread, the same step runs again on the UI thread through
    ''' localIncrement.
    ''' </summary>
    Public Sub SetProgressBar_test()
        Try
            If Me.pgbInprogrammazione.Value = Me.pgbInprogrammazione.Maximum Then
                Me.pgbInprogrammazione.Value = Me.pgbInprogrammazione.Minimum
            Else
                Me.pgbInprogrammazione.Increment(1)
            End If

            Me.pgbInprogrammazione.Refresh()

        Catch ex As Exception
            Me.Invoke(New EventHandler(AddressOf localIncrement))
        End Try

    End Sub

    ''' <summary>
    ''' UI-thread version of SetProgressBar_test's step, with the same wrap from Maximum back to
    ''' Minimum.
    ''' </summary>
    Private Sub localIncrement()
        If Me.pgbInprogrammazione.Value = Me.pgbInprogrammazione.Maximum Then
            Me.pgbInprogrammazione.Value = Me.pgbInprogrammazione.Minimum
        Else
            Me.pgbInprogrammazione.Increment(1)
        End If

        Me.pgbInprogrammazione.Refresh()
    End Sub

#End Region

#Region "Eventi generici"

    ''' <summary>
    ''' Opens the server login dialog, prefilled with the stored credentials only when a user with
    ''' an IdUtente is present. ActionFor passes this control so the dialog knows its caller.
    ''' </summary>
    Private Sub cmdAccedi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccedi.Click
        Dim ftmp As New Server

        ftmp.culture = culture

        With Me

            If Not IsNothing(Main.utente) AndAlso Not IsNothing(Main.utente.IdUtente) Then
                ftmp.username = Main.utente.Username
                ftmp.password = Main.utente.Password
            End If

            ftmp.ActionFor = Me
            ftmp.ActionForName = "Cydetro"
            ftmp.ShowDialog()
        End With



    End Sub
#End Region

#Region "Eventi sui Check"
    ''' <summary>
    ''' In server mode the local number group stays disabled whatever the box says, because
    ''' ScriviDati takes those numbers from the user.
    ''' </summary>
    Private Sub chkAbilitaDeconto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAbilitaDeconto.CheckedChanged

        If rdoServer.Checked Then
            grpNumeriDeconto.Enabled = False
        Else
            grpNumeriDeconto.Enabled = chkAbilitaDeconto.Checked
            grpNumeriDeconto.Visible = chkAbilitaDeconto.Checked
        End If


    End Sub

    ''' <summary>
    ''' Unticking resets the value to 0, so a stale CUT value is not kept while the feature is off.
    ''' </summary>
    Private Sub chkCUT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCUT.CheckedChanged
        If chkCUT.Checked = False Then
            valCUT.Value = 0
        End If
        valCUT.Enabled = chkCUT.Checked
    End Sub

    ''' <summary>
    ''' Unticking clears the number, so a disabled statistics section saves an empty number into
    ''' profiles.
    ''' </summary>
    Private Sub chkAbilitaStatistiche_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAbilitaStatistiche.CheckedChanged

        If chkAbilitaStatistiche.Checked = False Then
            txtNumStatistiche.Text = ""
        End If
        txtNumStatistiche.Enabled = chkAbilitaStatistiche.Checked
        cmbPrefissoStatistiche.Enabled = chkAbilitaStatistiche.Checked
    End Sub
#End Region

    ''' <summary>
    ''' Saves the form to StartupPath\&lt;name&gt;.svdf. XMLUtil.Util is shared, so xmlfilename must
    ''' be set before any Myset, or the values go to the last file used. Combo values are saved as
    ''' their item's value, or "" when nothing is selected.
    ''' </summary>
    Private Sub btnConfermaProfilo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfermaProfilo.Click
        Dim filename As String
        If txtNomeProfilo.Text = "" Then
            MessageBox.Show(cult.GetString("inserire_nome_profilo"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        filename = Application.StartupPath & "\" & txtNomeProfilo.Text.Trim & ".svdf"

        Try
            XMLUtil.Util.xmlfilename = filename
            XMLUtil.Util.Myset("Nome", txtNomeProfilo.Text.Trim)
            XMLUtil.Util.Myset("ModalitaServer", rdoServer.Checked.ToString)
            XMLUtil.Util.Myset("ValoreAntibump", numAntibump.Value.ToString)
            ' CodiceMacchina is always saved empty.
            XMLUtil.Util.Myset("CodiceMacchina", "")

            XMLUtil.Util.Myset("AbilitaCUT", chkCUT.Checked.ToString)
            XMLUtil.Util.Myset("ValoreCUT", valCUT.Value.ToString)

            XMLUtil.Util.Myset("AbilitaStatistiche", chkAbilitaStatistiche.Checked.ToString)

            If IsNothing(cmbPrefissoStatistiche.SelectedItem) Then
                XMLUtil.Util.Myset("PrefissoStatistiche", "")
            Else
                XMLUtil.Util.Myset("PrefissoStatistiche", cmbPrefissoStatistiche.SelectedItem.value)
            End If

            XMLUtil.Util.Myset("NumeroStatistiche", txtNumStatistiche.Text.Trim)

            XMLUtil.Util.Myset("AbilitaDeconto", chkAbilitaDeconto.Checked.ToString)

            XMLUtil.Util.Myset("NumeroRicarica", txtNumRicarica.Text.Trim)
            If IsNothing(cmbPrefissoRicarica.SelectedItem) Then
                XMLUtil.Util.Myset("PrefissoRicarica", "")
            Else
                XMLUtil.Util.Myset("PrefissoRicarica", cmbPrefissoRicarica.SelectedItem.value)
            End If
            XMLUtil.Util.Myset("ValoreRicarica", numValoreRicarica.Value.ToString)

            XMLUtil.Util.Myset("NumeroSottoscorta", txtNumSottoscorta.Text.Trim)

            If IsNothing(cmbPrefissoSottoscorta.SelectedItem) Then
                XMLUtil.Util.Myset("PrefissoSottoscorta", "")
            Else
                XMLUtil.Util.Myset("PrefissoSottoscorta", cmbPrefissoSottoscorta.SelectedItem.value)
            End If
            XMLUtil.Util.Myset("ValoreSottoscorta", numValoreSottoscorta.Value.ToString)
            XMLUtil.Util.Myset("NumeroAzzeramento", txtNumAzzeramento.Text.Trim)
            If IsNothing(cmbPrefissoAzzeramento.SelectedItem) Then
                XMLUtil.Util.Myset("PrefissoAzzeramento", "")
            Else
                XMLUtil.Util.Myset("PrefissoAzzeramento", cmbPrefissoAzzeramento.SelectedItem.value)
            End If


            ' The tree is reloaded only after every key is written. An exception at any step skips
            ' the reload and shows the error text.
            padre.CaricaTreeView()
        Catch ex As Exception
            MessageBox.Show(ex.Message, cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The suggested name comes from txtNomeProfilo, but the copied source file is named from
    ''' lblProfilo. File.Copy does not overwrite, so choosing an existing file leads to the
    ''' export-failed message.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim s As String = txtNomeProfilo.Text + ".svdf"
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        saveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        saveFileDialog1.Filter = "SV Manager data file (*.svdf)|*.svdf"
        saveFileDialog1.FileName = s


        If saveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Try
                System.IO.File.Copy(Application.StartupPath & "\" & lblProfilo.Text.Trim & ".svdf", saveFileDialog1.FileName)

                MessageBox.Show(cult.GetString("esportazione_ok"), cult.GetString("Conferma"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(cult.GetString("esportazione_ko"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    Private Sub rdoServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoServer.CheckedChanged

    End Sub

    ''' <summary>
    ''' Disables the timer first so the read runs once per activation, even if the command takes
    ''' longer than the interval.
    ''' </summary>
    Private Sub TimerConnessione_elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        TimerConnessione.Enabled = False
        EseguiComando(Me, Declaration.Operation.ReadAll, True, False, -1, Nothing, -1, -1, "")
        ' A panel holding a profile shows it again over what the device just reported.
        If Not IsNothing(ProfiloSalvato) Then CaricaProfiloSalvato()
    End Sub

    ''' <summary>
    ''' Cancelling the profile edit turns the profile commands back on.
    ''' </summary>
    Private Sub btnAnnullaProfilo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaProfilo.Click
        Me.AbilitaComandiProfilo(True)

    End Sub


End Class
