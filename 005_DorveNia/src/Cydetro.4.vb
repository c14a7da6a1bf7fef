' Runs commands on a USB-attached device from a WinForms user control and shows the results.
' Button handlers and public methods go through EseguiComandoUSB, which starts a thread that hands
' the work to the UI thread, where each operation runs as a series of send, wait and process
' steps. The send and receive callbacks share state with those steps through the fields
' WaitingResponse, AbortOperation, ErrorCode and ErrorReason and the reply buffer Risposta.
' ProcessaRisposta decodes each reply into MyCydetro by packet number, and the reset operations
' build a write frame from a fresh packet-9 reply. After a full write in server mode,
' InserisciDevice records the device through a web service on its own thread.
Imports System.Threading
Imports System.Resources
Imports UsbIoInterface2
Imports utility

Partial Public Class Cydetro
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This is called from the thread that EseguiComandoUSB starts. When it is off the UI thread,
    ''' it calls itself again through Invoke, so the whole exchange, blocking waits included, runs
    ''' on the UI thread. An exception from that run ends it as a failed reply does, unless the panel
    ''' is already gone.
    ''' </summary>
    Private Sub EseguiComando(ByVal caller As Object, ByVal operazione As Operation, ByVal Show As Boolean, ByVal IsRequestSerial As Boolean, ByVal packetNumber As Integer, ByVal comando() As Byte, ByVal Vecchio As Integer, ByVal Nuovo As Integer, ByVal VersioneUpload As String)
        ' Only the ReadAll branch uses this flag, to skip showing a packet whose reply
        ' ProcessaRisposta judged invalid.
        Dim EsitoOK As Boolean = True
        If Me.InvokeRequired Then
            Try
                ' Invoke blocks this worker thread until the run on the UI thread ends, and an
                ' exception thrown in that run comes back out of Invoke into the Catch below.
                Me.Invoke(New EseguiComandoDelegate(AddressOf EseguiComando), caller, operazione, Show, IsRequestSerial, packetNumber, comando, Vecchio, Nuovo, VersioneUpload)
            Catch ex As Exception
                If Not IsDisposed Then Errore()
            End Try
        Else
            ' With no device object, or a device that is not connected, the call returns without
            ' any progress bar, message or error.
            If Not IsNothing(USBDevice) Then
                If USBDevice.isConnected Then
                    Select Case operazione
                        Case Operation.ReadPacket
                            ShowResult = Show
                            If Show Then
                                AbilitaProgressBar(True, cult.GetString("lettura_in_corso"))
                                InizializzaProgressBar(0, 1)
                            End If
                            Dim packet As Integer
                            ' An explicit packet number builds a fresh read request with
                            ' GetPacket. Otherwise the caller's raw command is sent unchanged, its
                            ' packet number is read as the 2-byte value at PacketNumber_position,
                            ' and only this path sets CommandTosend.
                            If packetNumber > -1 Then
                                packet = packetNumber
                                InviaComandoCydetro(GetPacket(packetNumber, False, -1, ""), packet)
                            Else
                                packet = ConvertToInt(comando, PacketNumber_position, 2)
                                CommandTosend = packet
                                InviaComandoCydetro(comando, packet)
                            End If
                            SetProgressBar(1)
                            ' The callbacks set AbortOperation when a send fails or a reply is not
                            ' an ACK, so it is checked only after the wait ends.
                            waitResponse()
                            If AbortOperation Then
                                Errore()
                            Else
                                ' The validity result is ignored here, so a reply with a blank
                                ' serial or version is still shown.
                                ProcessaRisposta(Risposta)
                                If Show Then
                                    AbilitaProgressBar(False, "")
                                    StampaRisposta(packet)
                                End If
                            End If
                        Case Operation.ReadAll
                            ShowResult = Show
                            If Show Then
                                AbilitaProgressBar(True, cult.GetString("lettura_in_corso"))
                                ' The range covers the 11 packets 0 to 10, but the bar is set to
                                ' the loop index, so it stops at 10 before the reset at the end.
                                InizializzaProgressBar(0, 11)
                            End If
                            Dim i As Integer
                            For i = 0 To 10
                                CommandTosend = i
                                InviaComandoCydetro(GetPacket(i, False, -1, ""), i)
                                If Show Then
                                    SetProgressBar(i)
                                End If
                                ' The exchange runs on the UI thread and blocks in the waits, so
                                ' Refresh forces the panel to repaint between packets.
                                pnlAlertProgramming.Refresh()
                                waitresponse()
                                If AbortOperation Then
                                    Errore()
                                    ' The first failed reply ends the read. Packets already
                                    ' decoded into MyCydetro keep their values, and the progress
                                    ' bar is left enabled.
                                    Exit Sub
                                Else
                                    ' EsitoOK is False only for packet 9 with a blank serial or
                                    ' packet 10 with a blank firmware version, so only those rows
                                    ' go unprinted.
                                    EsitoOK = ProcessaRisposta(Risposta)
                                    If Show And EsitoOK Then
                                        StampaRisposta(i)
                                    End If
                                End If
                            Next i
                            If Show Then
                                AbilitaProgressBar(False, "")
                                InizializzaProgressBar(0, 1)
                                SetProgressBar(0)
                            End If
                        Case Operation.WriteAll
                            ShowResult = Show
                            If Show Then
                                AbilitaProgressBar(True, cult.GetString("scrittura_in_corso"))
                                InizializzaProgressBar(0, 11)
                                pnlAlertProgramming.Refresh()
                            End If
                            Dim i As Integer
                            ' Only packets 0 to 9 are written. Packet 10, which ProcessaRisposta
                            ' reads for version and counters, is not sent here, although the
                            ' progress range is 0 to 11.
                            For i = 0 To 9
                                CommandTosend = i
                                InviaComandoCydetro(GetPacket(i, True, -1, ""), i)
                                If Show Then
                                    SetProgressBar(i)
                                End If
                                waitresponse()
                                If AbortOperation Then
                                    Errore()
                                    Exit Sub
                                Else
                                    ProcessaRisposta(Risposta)
                                End If
                            Next i
                            ' InserisciDevice runs at the same time as the rest of this branch,
                            ' and OperazioneOK below is called without waiting for it.
                            Dim thr As New Thread(AddressOf InserisciDevice)
                            thr.Start()
                            If Show Then
                                AbilitaProgressBar(False, "")
                                InizializzaProgressBar(0, 1)
                                SetProgressBar(0)
                            End If
                            OperazioneOK(False, False, False)
                        Case Operation.ResetDeconto, Operation.ResetContatori, Operation.HardReset, Operation.Resetgestore
                            ShowResult = Show
                            ' Every reset is a read-modify-write. Packet 9 is read first so that
                            ' the write frame can copy back the fields the reset does not change.
                            CommandTosend = 9
                            If operazione = Operation.Resetgestore Then
                                ' Only Resetgestore passes the old code to the request. The other
                                ' resets pass -1.
                                InviaComandoCydetro(GetPacket(9, False, Vecchio, ""), 9)
                            Else
                                InviaComandoCydetro(GetPacket(9, False, -1, ""), 9)
                            End If
                            waitResponse()
                            If AbortOperation Then
                                Errore()
                            Else
                                ' The 32-byte write frame is built by hand rather than with
                                ' GetPacket. Only the second byte of the 2-byte packet number
                                ' field is set, and the first stays 0.
                                Dim MyCommandToWrite(31) As Byte
                                MyCommandToWrite(StartByte_position) = 250
                                MyCommandToWrite(CMDCode_position) = &HC4
                                MyCommandToWrite(PacketNumber_position + 1) = 9
                                Dim arrayGestore() As Byte
                                ' The old code is Vecchio only for Resetgestore with a value other
                                ' than -1. In every other case it is the current CodiceGestore.
                                If ((Operazione = Operation.Resetgestore) And (Not (Vecchio = -1))) Then
                                    arrayGestore = BitConverter.GetBytes(Vecchio)
                                Else
                                    arrayGestore = BitConverter.GetBytes(MyCydetro.CodiceGestore)
                                End If
                                ' BitConverter gives the bytes least significant first on
                                ' little-endian hosts, and this loop reverses them. For example,
                                ' 0x01020304 gives {04,03,02,01}, which lands at
                                ' CodGest_position+0..3 as 01,02,03,04.
                                For x = 0 To 3
                                    MyCommandToWrite(CodGest_position + 3 - x) = arrayGestore(x)
                                Next

                                ' The machine number is copied unchanged from the packet-9 reply
                                ' just received into the data area starting at offset 0.
                                For x = 0 To DR_NumMacchinaLen - 1
                                    MyCommandToWrite(DataStart_position + 0 + x) = Risposta(DR_NumMacchinaPosition + x)
                                Next

                                If ((Operazione = Operation.Resetgestore) And (Not (Nuovo = -1))) Then
                                    arrayGestore = BitConverter.GetBytes(Nuovo)
                                Else
                                    arrayGestore = BitConverter.GetBytes(MyCydetro.CodiceGestore)
                                End If
                                ' The new code fills data bytes 3 to 6 (an Integer gives 4 bytes),
                                ' most significant byte first, in the same reversed order as the
                                ' old code above.
                                For x = 0 To arrayGestore.Length - 1
                                    MyCommandToWrite(DataStart_position + 3 + arrayGestore.Length - 1 - x) = arrayGestore(x)
                                Next

                                ' The flag bits are changed inside Risposta itself. At most one
                                ' reset bit ends up set (none for Resetgestore), and the other two
                                ' are cleared so that no bit left in the reply is sent back.
                                Select Case operazione
                                    Case Operation.ResetDeconto
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraDeconto, True)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraContatori, False)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagHardReset, False)
                                    Case Operation.ResetContatori
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagHardReset, False)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraContatori, True)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraDeconto, False)
                                    Case Operation.HardReset
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagHardReset, True)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraContatori, False)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraDeconto, False)
                                    Case Operation.Resetgestore
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagHardReset, False)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraContatori, False)
                                        SetBit(Risposta(DR_Flag0Position), DR_FlagAzzeraDeconto, False)
                                End Select

                                ' The remaining settings come from the reply unchanged: the two
                                ' flag bytes, the antibump time, the recharge value, the threshold
                                ' and the CUT value, followed by the serial number from data byte
                                ' 13.
                                MyCommandToWrite(DataStart_position + 7) = Risposta(DR_Flag0Position)
                                MyCommandToWrite(DataStart_position + 8) = Risposta(DR_Flag1Position)
                                MyCommandToWrite(DataStart_position + 9) = Risposta(DR_TimeAntibump)
                                MyCommandToWrite(DataStart_position + 10) = Risposta(DR_ValRicarica)
                                MyCommandToWrite(DataStart_position + 11) = Risposta(DR_ValSottoscorta)
                                MyCommandToWrite(DataStart_position + 12) = Risposta(DR_ValCUT)
                                For x = 0 To DR_SerialNumberLen - 1
                                    MyCommandToWrite(DataStart_position + 13 + x) = Risposta(DR_SerialNumberPosition + x)
                                Next

                                ' This progress bar is shown even when Show is False.
                                AbilitaProgressBar(True, cult.GetString("scrittura_in_corso"))
                                InizializzaProgressBar(0, 1)
                                pnlAlertProgramming.Refresh()
                                CommandTosend = 9
                                InviaComandoCydetro(MyCommandToWrite, 9)
                                SetProgressBar(1)

                                ' HardReset does not wait for a reply. AbortOperation then holds
                                ' whatever the send callbacks or the earlier read left in it.
                                If operazione <> Operation.HardReset Then waitresponse()
                                If AbortOperation Then
                                    Errore()
                                Else
                                    AbilitaProgressBar(False, "")
                                    InizializzaProgressBar(0, 1)
                                    SetProgressBar(0)
                                    OperazioneOK(False, (operazione = Operation.HardReset), False)
                                End If
                            End If
                        Case Operation.fwUpdate
                            ShowResult = Show
                            EseguiAggiornamento()
                        Case Operation.fwUpdateWeb
                            ShowResult = Show
                            EseguiAggiornamentoWeb()
                        Case Operation.InvioVersione
                            ShowResult = False
                            If Show Then
                                AbilitaProgressBar(True, cult.GetString("invio_in_corso"))
                                InizializzaProgressBar(0, 1)
                            End If
                            Dim packet As Integer
                            packet = packetNumber
                            ' The packet number comes straight from the caller, which is -1 when
                            ' omitted, and VersioneUpload is passed to GetPacket as its string
                            ' argument.
                            InviaComandoCydetro(GetPacket(packetNumber, False, -1, VersioneUpload), packet)
                            SetProgressBar(1)
                            waitResponse()
                            If AbortOperation Then
                                Errore()
                            Else
                                ProcessaRisposta(Risposta)
                                If Show Then
                                    AbilitaProgressBar(False, "")
                                    StampaRisposta(packet)
                                End If
                            End If
                    End Select
                End If
            End If
        End If
    End Sub
    Public Sub EseguiComandoUSB(ByVal caller As Object, ByVal operazione As Operation, Optional ByVal Show As Boolean = True, Optional IsRequestSerial As Boolean = False, Optional packetNumber As Integer = -1, Optional comando() As Byte = Nothing, Optional Vecchio As Integer = -1, Optional Nuovo As Integer = -1, Optional VersioneUpload As String = "")
        ' Each call starts a new foreground thread, and nothing here stops a second call while
        ' another is running. Each thread hands its work to the UI thread through Invoke.
        Dim ThreadPrg As New System.Threading.Thread(Sub() EseguiComando(caller, operazione, Show, IsRequestSerial, packetNumber, comando, Vecchio, Nuovo, VersioneUpload))
        ThreadPrg.Start()
    End Sub
    ''' <summary>
    ''' Returns False for a Nothing message, and for packet 9 with a blank serial or packet 10 with
    ''' a blank version. The packet number is read from bytes 9 and 10. Packet numbers outside 0 to
    ''' 10 leave MyCydetro unchanged and return True.
    ''' </summary>
    Private Function ProcessaRisposta(ByVal messaggio() As Byte) As Boolean
        Dim valido As Boolean = True
        Dim packet As Integer
        Dim s As String
        If Not IsNothing(messaggio) Then
            packet = ConvertToInt(messaggio, 9, 2)
        Else
            Return False
        End If


        ' Packets 0 to 8 carry a string whose length is in the byte at DR_NumberLenPosition.
        ' SeparaPrefissoeNumero splits it into a prefix field and a number field of MyCydetro.
        Select Case packet
            Case 0
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoAzzera, MyCydetro.NumeroAzzera)
            Case 1
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoRicarica, MyCydetro.NumeroRicarica)
                ' This sets ValoreRicarica to 1, but packet 9 sets it again from the reply.
                ' ReadAll reads packet 1 before packet 9, so the value from the device wins.
                MyCydetro.ValoreRicarica = 1
            Case 2
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoRicarica5_Server, MyCydetro.NumeroRicarica5_Server)
            Case 3
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoRicarica10_Server, MyCydetro.NumeroRicarica10_Server)
            Case 4
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoRicarica50_Server, MyCydetro.NumeroRicarica50_Server)
            Case 5
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoRicarica100_Server, MyCydetro.NumeroRicarica100_Server)
            Case 6
                ' Packet 9, read later in ReadAll, sets this again from the reply when the
                ' threshold is enabled.
                MyCydetro.ValoreSottoscorta = 0
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoSottoscorta, MyCydetro.NumeroSottoscorta)
            Case 7
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoStat, MyCydetro.NumeroStat)
            Case 8
                Dim numero As String
                numero = utility.ConvertToString(messaggio, DR_NumberPosition, messaggio(DR_NumberLenPosition))
                SeparaPrefissoeNumero(numero, MyCydetro.PrefissoAck, MyCydetro.NumeroAck)
            Case 9
                MyCydetro.CodiceDevice = utility.ConvertToInt(messaggio, DR_NumMacchinaPosition, DR_NumMacchinaLen).ToString
                MyCydetro.EnableDeconto = utility.ExamineBit(messaggio(DR_Flag0Position), DR_FlagDeconto)
                MyCydetro.EnableServer = utility.ExamineBit(messaggio(DR_Flag0Position), DR_FlagServer)
                MyCydetro.EnableStat = utility.ExamineBit(messaggio(DR_Flag0Position), DR_FlagStat)
                MyCydetro.EnableSottoscorta = utility.ExamineBit(messaggio(DR_Flag0Position), DR_FlagSottoscorta)
                If MyCydetro.EnableSottoscorta Then
                    MyCydetro.ValoreSottoscorta = messaggio(DR_ValSottoscorta)
                Else
                    MyCydetro.ValoreSottoscorta = 0
                End If
                MyCydetro.EnableCUT = utility.ExamineBit(messaggio(DR_Flag0Position), DR_FlagCUT)
                If MyCydetro.EnableCUT Then
                    MyCydetro.DurataCUT = messaggio(DR_ValCUT)
                Else
                    MyCydetro.DurataCUT = 0
                End If
                MyCydetro.DurataAntibump = messaggio(DR_TimeAntibump)
                ' A zero byte is stored as 1, so this path never sets ValoreRicarica to 0. For
                ' example, a byte of 0 gives 1 and a byte of 5 gives 5.
                If messaggio(DR_ValRicarica) = 0 Then
                    MyCydetro.ValoreRicarica = 1
                Else
                    MyCydetro.ValoreRicarica = messaggio(DR_ValRicarica)
                End If

                MyCydetro.Seriale = utility.ConvertToString(messaggio, DR_SerialNumberPosition, DR_SerialNumberLen)
                If MyCydetro.Seriale.Trim.Length = 0 Then
                    valido = False
                End If
            Case 10
                Dim versione As String = ""
                Dim modello As String = ""

                versione = utility.ConvertToString(messaggio, DR_FWVersion, DR_FWVersionLen)

                ' If the second character is "A" or later, the first two characters are the model
                ' and the next six form three two-character groups, so "AB010203" gives Modello
                ' "AB" and VersioneFW "01.02.03". Substring needs at least 2 characters, or 8 in
                ' this branch, and otherwise throws into the Catch in EseguiComando.
                If AscW(versione.Substring(1, 1)) >= &H41 Then
                    modello = versione.Substring(0, 2)
                    versione = versione.Substring(2, 2) + "." + versione.Substring(4, 2) + "." + versione.Substring(6, 2)
                    MyCydetro.VersioneFW = versione
                    MyCydetro.Modello = modello
                Else
                    MyCydetro.VersioneFW = versione
                    MyCydetro.Modello = ""
                End If
                If MyCydetro.VersioneFW.Trim.Length = 0 Then
                    valido = False
                End If

                ' Only a model starting with "A" selects the SIM layout. "0", any other first
                ' character or an empty model selects the layout without SIM.
                If Not MyCydetro.Modello = "" Then
                    s = MyCydetro.Modello.Substring(0, 1)
                    Select Case s
                        Case "0"
                            IsModelloConSIM(False)
                        Case "A"
                            IsModelloConSIM(True)
                        Case Else
                            IsModelloConSIM(False)
                    End Select
                Else
                    IsModelloConSIM(False)
                End If

                ' Each of the three counters is read as a 2-byte value.
                MyCydetro.Deconto = ConvertToInt(messaggio, DR_ValoreDeconto, 2)
                MyCydetro.Erogazioni = ConvertToInt(messaggio, DR_ValoreErogazioni, 2)
                MyCydetro.Azzeramenti = ConvertToInt(messaggio, DR_ValoreAzzeramenti, 2)
        End Select
        Return valido
    End Function
    ''' <summary>
    ''' With a SIM the number and statistics groups and the client option are hidden, and server
    ''' mode is forced. Without one, the client option reappears, but the current selection is left
    ''' as it is.
    ''' </summary>
    Private Sub IsModelloConSIM(ByVal conSim As Boolean)
        MyCydetro.ConSIMIntegrata = conSim
        grpNumeriDeconto.Visible = Not (conSim)
        grpStatistiche.Visible = Not (conSim)
        If conSim Then
            rdoClient.Visible = False
            rdoServer.Checked = True
        Else
            rdoClient.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' An ACK reply is copied whole into Risposta, which must exist and be at least
    ''' messaggio.Length long, or Array.Copy throws. Any other reply leaves Risposta holding the
    ''' previous reply and returns the status frame's result and reason bytes.
    ''' </summary>
    Private Function ElaboraMessaggio(ByVal messaggio() As Byte, ByRef ErrCode As Integer, ByRef ErrReason As Integer) As Boolean
        Dim val As Boolean = False
        If messaggio(DR_ACK_position) = DR_ACK Then
            ErrCode = 0
            ErrReason = 0
            val = True
            Array.Copy(messaggio, Risposta, messaggio.Length)
        Else
            ErrCode = messaggio(StatusFrame_result_position)
            ErrReason = messaggio(StatusFrame_reason_position)
            val = False
        End If
        Return val
    End Function
    Private Sub unsolicitedMessageReceived(ByVal result As IAsyncResult)
        ' A Nothing AsyncState or an empty array is ignored and leaves WaitingResponse unchanged.
        If Not ((IsNothing(result.AsyncState)) OrElse ((TypeOf (result.AsyncState) Is Byte()) AndAlso (CType(result.AsyncState, Byte()).Length = 0))) Then
            Dim messaggio() As Byte = CType(result.AsyncState, Byte())

            Dim RispostaValida As Boolean
            Dim ErrReason As Integer = 0
            Dim ErrCode As Integer = 0

            RispostaValida = False

            ' Only a message whose byte 1 equals 1 is examined. Any other value counts as a failed
            ' reply and sets AbortOperation.
            If messaggio(1) = 1 Then
                RispostaValida = ElaboraMessaggio(messaggio, ErrCode, ErrReason)
            End If
            If RispostaValida = False Then
                AbortOperation = True
            Else
                AbortOperation = False
            End If
            ' AbortOperation is assigned before WaitingResponse is cleared, so a waiter that stops
            ' when WaitingResponse turns False sees the abort value for this reply.
            WaitingResponse = False
            ErrorCode = ErrCode
            ErrorReason = ErrReason
        End If
    End Sub

    Private Sub CommandReceived(ByVal result As IAsyncResult)
    End Sub

    Private Sub CommandError(ByVal result As IAsyncResult)
    End Sub
    ''' <summary>
    ''' IsSentCompleted becomes True in both cases. A completed send arms the wait for a reply, and
    ''' an incomplete one ends the wait with an abort.
    ''' </summary>
    Private Sub CommandSentOK(ByVal result As IAsyncResult)
        If result.IsCompleted Then
            IsSentCompleted = True
            WaitingResponse = True
            AbortOperation = False
        Else
            IsSentCompleted = True
            WaitingResponse = False
            AbortOperation = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing Risposta together with WaitingResponse ends any wait as a failure with no reply
    ''' data.
    ''' </summary>
    Private Sub CommandSentKO(ByVal result As IAsyncResult)
        AbortOperation = True
        Risposta = Nothing
        WaitingResponse = False
    End Sub
    Private Sub ElaboraDati()
    End Sub
    ''' <summary>
    ''' The dialog gets this control as ActionFor, with the name "Cydetro", and is shown modally.
    ''' </summary>
    Private Sub cmdResetGestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetGestore.Click
        Dim form As New Cambiogestore
        form.culture = culture
        Dim action As Cydetro = Me
        If Not IsNothing(action) Then
            form.ActionFor = action
            form.ActionForName = "Cydetro"
            form.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' The caller argument is not used. A value of -1 for either code makes EseguiComando use
    ''' CodiceGestore for that code.
    ''' </summary>
    Public Sub ResetGestore(ByVal caller As Object, ByVal Vecchio As Integer, ByVal Nuovo As Integer)
        EseguiComandoUSB(Nothing, Operation.Resetgestore, True, False, -1, Nothing, Vecchio, Nuovo)
    End Sub
    Private Sub cmdAzzeraDeconto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAzzeraDeconto.Click
        EseguiComandoUSB(Nothing, Operation.ResetDeconto)
    End Sub

    Private Sub cmdAzzeraContatori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAzzeraContatori.Click
        EseguiComandoUSB(Nothing, Operation.ResetContatori)
    End Sub

    Private Sub cmdHardReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHardReset.Click
        ' The hard reset runs only if the user answers Yes.
        If MessageBox.Show(((cult.GetString("valori_fabbrica") + vbNewLine) _
                    + (cult.GetString("dispositivo_riavvio") + (vbNewLine + vbNewLine))) _
                    + cult.GetString("vuoi_continuare"), cult.GetString("conferma_reset"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            EseguiComandoUSB(Nothing, Operation.HardReset)
        End If
    End Sub
    Private Sub rdoClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoClient.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking, so the panel is enabled either
        ' way.
        AbilitaPannello(True)
    End Sub
    Private Sub txtCodiceMacchina_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodiceMacchina.KeyDown

    End Sub

    Private Sub txtCodiceMacchina_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodiceMacchina.Leave
        ' The code must be numeric, at most 15000000, and contain no comma, dot or minus sign. For
        ' example, "15000001", "1.5" and "abc" are all rejected, and the text is then focused and
        ' selected.
        If IsNumeric(txtCodiceMacchina.Text) Then
            If (Val(txtCodiceMacchina.Text) > 15000000) Or (txtCodiceMacchina.Text.Contains(",") Or txtCodiceMacchina.Text.Contains(".") Or (txtCodiceMacchina.Text.Contains("-"))) Then
                MessageBox.Show(cult.GetString("limit_codice_macchina"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtCodiceMacchina.Focus()
                txtCodiceMacchina.SelectAll()
                Exit Sub
            End If
        Else
            MessageBox.Show(cult.GetString("limit_codice_macchina"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCodiceMacchina.Focus()
            txtCodiceMacchina.SelectAll()
        End If
    End Sub
    Private Sub btnLeggi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeggi.Click
        LeggiDati(True)

    End Sub
    Private Sub btnConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConferma.Click
        ScriviDati()
    End Sub
    Private Sub InserisciDevice()
        ' Only server mode registers the device with the web service.
        If rdoServer.Checked Then
            Try
                Dim dataAttivazioneDevice As DateTime
                Dim webService As New widuserver.easy
                Dim cred As New widuserver.ServiceAuthHeader
                cred.username = ServiceValidation_username
                cred.password = ServiceValidation_password
                webService.ServiceAuthHeaderValue = cred
                Dim device As New widuserver.SVdevice
                device.Seriale = MyCydetro.Seriale
                ' For a known device, missing dates are set to now, and a SIM device with no
                ' renewal date gets one 12 months from now. For an unknown device, the activation
                ' date comes from the service, or now if none is returned, and a SIM device's
                ' renewal is 12 months after activation, so an activation in month M gives a
                ' renewal in month M of the following year.
                If webService.GetSVDevice(device, Main.utente) Then
                    If IsNothing(device.DataUltimaRicarica) Then
                        device.DataUltimaRicarica = Now
                    End If
                    If IsNothing(device.DataAttivazione) Then
                        device.DataAttivazione = Now
                    End If
                    If (device.SimIntegrata) Then
                        If device.ProssimaScadenzaRTU = Nothing Then
                            device.ProssimaScadenzaRTU = DateAdd(DateInterval.Month, 12, Now)
                        End If
                    End If
                Else
                    device.DataUltimaRicarica = Now
                    dataAttivazioneDevice = webService.GetDataAttivazioneDevicehw(device.Seriale, MyCydetro.Modello, Main.utente)
                    If dataAttivazioneDevice = Nothing Then
                        device.DataAttivazione = Now
                    Else
                        device.DataAttivazione = dataAttivazioneDevice
                    End If
                    If (device.SimIntegrata) Then
                        device.ProssimaScadenzaRTU = DateAdd(DateInterval.Month, 12, device.DataAttivazione)
                    End If
                End If
                device.PrefissoSIM = MyCydetro.PrefissoSIM
                device.TelefonoSim = MyCydetro.TelefonoSIM
                Try
                    ' Text that is not numeric ends up as 0, either from Val or through the Catch.
                    device.CodiceDevice = Val(txtCodiceMacchina.Text.Trim)
                Catch ex As Exception
                    device.CodiceDevice = 0
                End Try

                device.VersioneFW = MyCydetro.VersioneFW
                device.Modello = MyCydetro.Modello
                ' The software version sent is the version of the executing assembly.
                device.VersioneSW = Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
                device.IdUtente = Main.utente.IdUtente
                device.IdAzienda = Main.utente.IdAzienda
                device.EnableDeconto = MyCydetro.EnableDeconto
                ' Any exception from the service calls is caught without a message, so a failed
                ' registration does not affect the write result shown to the user.
                webService.SetSVDevice(device, Main.utente)
                webService = Nothing
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
