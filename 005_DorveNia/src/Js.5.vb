' Handles the replies that come back from the device over USB and, from the same user control,
' checks for newer firmware, queues a firmware upload and saves the configuration to a .jsc file.
' ElaboraMessaggio reads the command byte of each reply and updates the shared MyJs device model,
' the kmActive key manager and the text boxes. In most branches it then calls
' VerificaMessaggiInCoda to carry on with the outgoing CodaComandiUSB queue, and error replies
' usually clear that queue first, so the pending commands are dropped. Multi-packet transfers such
' as price bands and firmware carry two-byte index and total fields, and a reply whose index
' equals its total is the last packet. The GetInfo reply starts VerificaNuovoFirmware, and
' GetFwDataCompleted turns downloaded firmware into queued packets and starts sending them.
Imports SVWFControls
Imports System.ComponentModel
Imports System.Reflection
Imports Newtonsoft.Json
Imports UtilityJson
Imports System.Web.Services.Protocols
Imports BoardServicesModel.Response
Imports System.Threading
Partial Public Class Js
    Inherits System.Windows.Forms.UserControl

#Region "Programmazione"

#End Region


#Region "Public"

#End Region

#Region "Private"

#End Region

#Region "Log in New Thread"
    ''' <summary>
    ''' Dispatches one raw reply packet from the device. It runs off the UI thread, so every text
    ''' box update below checks InvokeRequired and marshals through Me.Invoke.
    ''' </summary>
    Private Sub ElaboraMessaggio(ByVal messaggio() As Byte)
        ' Reused across the multi-packet branches to hold the total transmission count read from
        ' the header.
        Dim i As Integer
        Dim comando() As Byte
        ' An empty packet is ignored entirely: no timer change, no queue check.
        If messaggio.Length > 0 Then
            ' Any reply whose response byte is not OK stops the TimeoutRetry timer before the
            ' command-specific handling runs.
            If messaggio(JsUSBEnum.GenericResponse.response) <> JsUSBEnum.GenericResponse.OK Then
                TimeoutRetry.Stop()
            End If
            ' The command byte selects the branch. Each branch reads the sub-command byte to tell
            ' success, wrong manager code, failure or checksum error apart.
            Select Case messaggio(JsUSBEnum.GenericResponse.command)
                ' Nothing is done for a busy reply: the queue is neither cleared nor advanced
                ' here.
                Case JsUSBEnum.CommandResponse.BusyWait
                    'lo rimando
                Case JsUSBEnum.CommandResponse.CambioGestore
                    ' Wrong manager code and failure both show a message and empty the queue, so
                    ' later commands that depend on the change are not sent.
                    Select Case messaggio(HeaderDataPositionIndex.SubCommand)
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                            MessageBox.Show("Codice Gestore Errato!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        Case JsUSBEnum.SubCommandResponse.OperationFailed
                            MessageBox.Show("Errore nell'invio dei dati.", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        ' On success the new code in NuovoGestoreRequest is copied into MyJs, its
                        ' configuration, this control and padre, and only then reset to 0.
                        ' Resetting it first would spread 0 as the manager code.
                        Case JsUSBEnum.SubCommandResponse.OperationOK
                            'legge i dati
                            If Not IsNothing(MyJs) Then
                                MyJs.Gestore = NuovoGestoreRequest
                                If Not IsNothing(MyJs.Configurazione) Then
                                    MyJs.Configurazione.CodiceGestore = MyJs.Gestore
                                End If
                            End If
                            Gestore = NuovoGestoreRequest
                            padre.Gestore = NuovoGestoreRequest
                            NuovoGestoreRequest = 0
                            MessageBox.Show("Cambio gestore completato", "Conferma", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    ' Runs for every sub-command outcome, including values that match no case.
                    VerificaMessaggiInCoda()
                ' Token replies are only meaningful while a key manager is active. Without one,
                ' the queue is cleared and checked so it does not stall.
                Case JsUSBEnum.CommandResponse.RequestToken
                    If Not IsNothing(kmActive) Then
                        Dim tokenResp As New JsKeyRequestTokenResponse(messaggio)
                        Dim errorCode As Integer = 0
                        ' A reply without an error object is a valid token. CInt converts it into
                        ' ActiveToken, which is passed to TokenReceived with the device flag and
                        ' error code 0.
                        If IsNothing(tokenResp.Errore) Then
                            'sicuramente legge i dati
                            If Not IsNothing(kmActive) Then
                                kmActive.ActiveToken = CInt(tokenResp.Token)
                                kmActive.TokenReceived(kmActive.ActiveToken, tokenResp.Flag1JS, errorCode)
                            End If
                        Else
                            ' On error the token and flag are forced to 0 and the device error
                            ' code is passed instead, so the key manager is always notified,
                            ' whichever way the reply went.
                            errorCode = tokenResp.Errore.Code
                            If Not IsNothing(kmActive) Then
                                kmActive.ActiveToken = 0
                                tokenResp.Flag1JS = 0
                                kmActive.TokenReceived(kmActive.ActiveToken, tokenResp.Flag1JS, errorCode)
                            End If
                            CodaComandiUSB.Clear()
                            MessageBox.Show(tokenResp.Errore.Description, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        VerificaMessaggiInCoda()
                    Else
                        CodaComandiUSB.Clear()
                        VerificaMessaggiInCoda()
                    End If
                ' The parsed key info is handed to kmActive even when it carries an error. The
                ' error only decides whether the queue is emptied.
                Case JsUSBEnum.CommandResponse.KeyInfo
                    If Not IsNothing(kmActive) Then
                        Dim tag As New KeyInfoResponse(messaggio)
                        If Not IsNothing(tag.Errore) Then
                            CodaComandiUSB.Clear()
                        End If
                        kmActive.MyCardInfo = tag
                        kmActive.KeyInfoReceived()
                        VerificaMessaggiInCoda()
                    Else
                        CodaComandiUSB.Clear()
                        VerificaMessaggiInCoda()
                    End If
                ' Same pattern as KeyInfo: a reset error empties the queue, but kmActive still
                ' receives the response object to handle it.
                Case JsUSBEnum.CommandResponse.KeyCardReset
                    If Not IsNothing(kmActive) Then
                        Dim resetResp As New KeyCodeResetResponse(messaggio)
                        If Not IsNothing(resetResp.Errore) Then
                            CodaComandiUSB.Clear()
                        End If
                        kmActive.KeyCodeResetResponseReceived(resetResp)
                        VerificaMessaggiInCoda()
                    Else
                        CodaComandiUSB.Clear()
                        VerificaMessaggiInCoda()
                    End If
                Case JsUSBEnum.CommandResponse.InfoGestore
                    Select Case messaggio(HeaderDataPositionIndex.SubCommand)
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                            MessageBox.Show("Codice Gestore Errato!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        Case JsUSBEnum.SubCommandResponse.OperationFailed
                            MessageBox.Show("Errore nell'invio dei dati.", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        ' Only a reply with DataLen greater than 0 replaces MyJs.InfoGestore and
                        ' refreshes the name and description boxes. With no MyJs the data is
                        ' dropped.
                        Case JsUSBEnum.SubCommandResponse.OperationOK
                            'legge i dati
                            Dim tabRes As New JsInfoGestore(messaggio)
                            If tabRes.DataLen > 0 Then
                                If Not IsNothing(MyJs) Then
                                    MyJs.InfoGestore = tabRes
                                    If MyJs.InfoGestore.DataLen > 0 Then
                                        If Me.InvokeRequired Then
                                            Me.Invoke(Sub()
                                                          txtNomeGestore.Text = MyJs.InfoGestore.NomeGestore
                                                          txtDescrizioneDA.Text = MyJs.InfoGestore.DescrizioneDA
                                                      End Sub)
                                        Else
                                            txtNomeGestore.Text = MyJs.InfoGestore.NomeGestore
                                            txtDescrizioneDA.Text = MyJs.InfoGestore.DescrizioneDA
                                        End If
                                    End If
                                Else
                                    'errore: non"è impostata una periferica? forse
                                End If
                            End If
                    End Select
                    VerificaMessaggiInCoda()
                Case JsUSBEnum.CommandResponse.Configurazione
                    ' A checksum error hands control to ScodaMessaggi(False) and leaves at once,
                    ' skipping the VerificaMessaggiInCoda call that ends the other outcomes of
                    ' this reply.
                    If messaggio(HeaderDataPositionIndex.SubCommand) = JsUSBEnum.SubCommandResponse.CheckSumErrato Then
                        ConsoleOut("CHECKSUM ERRATO ************************* *************************** ****************************** ***************************")
                        'potrei pensare ad un riavvio dell'ultimo pacchetto
                        ScodaMessaggi(False)
                        Exit Sub
                    End If
                    Dim resp As New JsConfigResponse(messaggio)
                    ' A good status with a configuration stores it in MyJs and reloads the whole
                    ' form through CaricaDati on the UI thread. A bad status shows the device
                    ' error and drops the queue.
                    If resp.Status Then
                        If Not IsNothing(resp.Configurazione) Then
                            MyJs.Configurazione = resp.Configurazione
                            If Me.InvokeRequired Then
                                Me.Invoke(Sub()
                                              CaricaDati(MyJs)
                                          End Sub)
                            Else
                                CaricaDati(MyJs)
                            End If
                        End If
                    Else
                        MessageBox.Show(resp.Errore.Description, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CodaComandiUSB.Clear()
                    End If
                    VerificaMessaggiInCoda()
                ' The price band reply acknowledges either a read request or one packet of a band
                ' upload. The command at the head of the queue tells which.
                Case JsUSBEnum.CommandResponse.FascePrezzi
                    Select Case messaggio(HeaderDataPositionIndex.SubCommand)
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                            MessageBox.Show("Codice Gestore Errato!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        ' As with the configuration reply, a checksum error goes to
                        ' ScodaMessaggi(False) instead of the queue check below.
                        Case JsUSBEnum.SubCommandResponse.CheckSumErrato
                            ConsoleOut("CHECKSUM ERRATO ************************* *************************** ****************************** ***************************")
                            'potrei pensare ad un riavvio dell'ultimo pacchetto
                            ScodaMessaggi(False)
                        Case JsUSBEnum.SubCommandResponse.OperationFailed
                            'errore
                            MessageBox.Show("Errore nell'invio dei dati.", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        Case JsUSBEnum.SubCommandResponse.OperationOK
                            ' Peek leaves the command in the queue. The head is read only to
                            ' decide whether a read or a write is in progress.
                            If CodaComandiUSB.Count > 0 Then
                                comando = CodaComandiUSB.Peek
                                'se è in stato di lettura attende i dati della fascia, se in stato di invio invia il successivo pacchetto
                                If comando(JsEnum.HeaderDataPositionIndex.Code) = JsUSBEnum.Command.FascePrezzi And comando(JsEnum.HeaderDataPositionIndex.SubCommand) = JsUSBEnum.SubCommand.LeggiFasce_1_2_3_4 Then
                                    'Siamo in lettura
                                    WaitingForAsyncData = True
                                    AbilitaControlliScritturaUsb(False)
                                    ConsoleOut("Siamo in lettura, e siamo in attesa di ricevere le fasce")
                                Else
                                    ' For a write, index and total are two-byte header fields. For
                                    ' example, with a total of 3, acknowledgements 1 and 2 do
                                    ' nothing here and only acknowledgement 3 triggers the server
                                    ' sync.
                                    Dim index As Integer = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Index, 2)
                                    i = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
                                    If index = i Then
                                        'sono state ricevute tutte e 3 le fasce
                                        'tento l'invio delle fasce (sempre se sono connesso)
                                        '=========================================================================================================================
                                        If Not IsNothing(UtenteJsLogged) AndAlso Not IsNothing(UtenteJsLogged.UtenteLoggato) Then
                                            Dim req As New SaveConfigRequest
                                            ' js is MyJs itself, so the next line also trims the
                                            ' price bands of MyJs.
                                            Dim js As JsDevice = MyJs
                                            ' The trimmed band list produced by
                                            ' PrelevaPrimeFasce(NFasce) is what goes into the sync
                                            ' request.
                                            js.ListaPrezzi = MyJs.ListaPrezzi.PrelevaPrimeFasce(MyJs.ListaPrezzi.NFasce)
                                            req.Device = js
                                            req.user = UtenteJsLogged.UtenteLoggato.Guid.ToString
                                            ' A sync failure only shows a message box. It does not
                                            ' stop the queue check that follows.
                                            Try
                                                SyncDati(req)
                                            Catch ex As Exception
                                                MsgBox("Impossibile inviare i dati!", vbExclamation, "Errore in sincronizzazione con il server")
                                            End Try

                                        End If

                                        '=========================================================================================================================

                                    End If
                                End If
                            End If
                    End Select
                    ' Mirrors the checksum rule above: the queue is advanced for every other
                    ' sub-command, including unmatched ones.
                    If messaggio(JsEnum.HeaderDataPositionIndex.SubCommand) <> JsUSBEnum.SubCommandResponse.CheckSumErrato Then
                        VerificaMessaggiInCoda()
                    End If

                ' Handles the band packets the device pushes after a read request. This branch
                ' never calls VerificaMessaggiInCoda, so the queue waits until the pushed data is
                ' complete.
                Case JsUSBEnum.Command.FascePrezziReceiving
                    Select Case messaggio(HeaderDataPositionIndex.SubCommand)
                        ' Errors here only show a message. Unlike the other replies, the queue is
                        ' not cleared.
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                            MessageBox.Show("Codice Gestore Errato!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case JsUSBEnum.SubCommandResponse.OperationFailed
                            'errore
                            MessageBox.Show("Errore nell'invio dei dati.", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case JsUSBEnum.SubCommand.LeggiFasce_1_2_3_4
                            Dim index As Integer = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Index, 2)
                            i = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
                            ' Packet 1 starts the progress display with the total count and builds
                            ' FasceResponse from its own payload. Later packets are appended with
                            ' EnqueueData.
                            If index = 1 Then
                                InitTrasmissioneDati(i, "Ricezione tabella prezzi")
                                FasceResponse = New JsFasceResponse(messaggio)
                                'il controllo dimensione lo faccio solo alla prima trasmissione
                                If i = 1 Then
                                    Try
                                        ListaPrezzi = FasceResponse.tabellaPrezzi
                                        MyJs.ListaPrezzi = ListaPrezzi
                                        'boh da capire.. li imposto a false per evitare il msg del cambio precedente visto che anche lo stesso proviene dalla periferica....
                                        InTrasmissioneDati(False)
                                        If Me.InvokeRequired Then
                                            Me.Invoke(Sub()
                                                          txtNFasce.Text = FasceResponse.tabellaPrezzi.NFasce.ToString
                                                          txtJsNDecimali.Text = FasceResponse.tabellaPrezzi.NDecimali.ToString
                                                      End Sub)
                                        Else
                                            txtNFasce.Text = FasceResponse.tabellaPrezzi.NFasce.ToString
                                            txtJsNDecimali.Text = FasceResponse.tabellaPrezzi.NDecimali.ToString
                                        End If
                                        WaitingForAsyncData = False
                                        MessageBox.Show("Ricezione dati completata!", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Catch ex As Exception
                                        MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try

                                End If
                            ElseIf index < i Then
                                'messaggi intermedi
                                'devo aspettare messaggi intermedi per completare la lettura delle fasce (memorizzo i pacchetti)
                                InTrasmissioneDati(True)
                                If Not IsNothing(FasceResponse) Then
                                    FasceResponse.EnqueueData(messaggio)
                                Else
                                    'errore
                                    If Programming Then
                                        MessageBox.Show("Si è verificato un errore nella ricezione delle fasce!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        InTrasmissioneDati(False)
                                    End If
                                End If
                            Else
                                'se index = total trasmissio ho finito
                                Try
                                    ' The last packet completes the table. Groups 3 and 4 are
                                    ' enabled from AbilitaAltriGruppi, which needs
                                    ' MyJs.Configurazione to be loaded, or the Catch shows the
                                    ' exception message.
                                    FasceResponse.EnqueueData(messaggio)
                                    ListaPrezzi = FasceResponse.tabellaPrezzi
                                    MyJs.ListaPrezzi = ListaPrezzi
                                    MyJs.ListaPrezzi.Gruppo3Enabled = MyJs.Configurazione.AbilitaAltriGruppi
                                    MyJs.ListaPrezzi.Gruppo4Enabled = MyJs.Configurazione.AbilitaAltriGruppi
                                    InTrasmissioneDati(False)
                                    If Me.InvokeRequired Then
                                        Me.Invoke(Sub()
                                                      txtNFasce.Text = FasceResponse.tabellaPrezzi.NFasce.ToString
                                                      txtJsNDecimali.Text = FasceResponse.tabellaPrezzi.NDecimali.ToString
                                                  End Sub)
                                    Else
                                        txtNFasce.Text = FasceResponse.tabellaPrezzi.NFasce.ToString
                                        txtJsNDecimali.Text = FasceResponse.tabellaPrezzi.NDecimali.ToString
                                    End If
                                    WaitingForAsyncData = False
                                    MessageBox.Show("Ricezione dati completata!", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try

                            End If
                    End Select

                ' The end-of-configuration reply confirms success. On failure it empties the queue
                ' and shows the device's description when there is one, or a generic message.
                Case JsUSBEnum.CommandResponse.ConfigEnd
                    Dim tab As New JsConfigEndResponse(messaggio)
                    If tab.Status Then
                        MessageBox.Show("Programmazione completata con successo!", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        CodaComandiUSB.Clear()
                        If Not IsNothing(tab.Errore) Then
                            MessageBox.Show(tab.Errore.Description, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Si è verificato un errore!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                    VerificaMessaggiInCoda()
                ' Only a failed firmware start reply is acted on: the queue, which holds the
                ' firmware data packets, is cleared so they are not sent.
                Case JsUSBEnum.CommandResponse.FwUpdateStart
                    Dim tab As New FwUpdateStartResponse(messaggio)
                    If Not tab.Status Then
                        'errore
                        CodaComandiUSB.Clear()
                        If Not IsNothing(tab.Errore) Then
                            MessageBox.Show(tab.Errore.Description, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Si è verificato un errore!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If
                    VerificaMessaggiInCoda()
                ' A good GetInfo reply copies the CPU and Bluetooth head serials and the hardware
                ' and firmware versions into MyJs, then shows them as "firmware - hardware" pairs.
                Case JsUSBEnum.CommandResponse.GetInfo
                    Dim tab As New JsUSBGetInfoResponse(messaggio)
                    If tab.Status Then
                        MyJs.SerialeCPU = tab.SerialeCPU
                        MyJs.SerialeTestaBT = tab.SerialeTestaBT
                        MyJs.VersioneFwCPU = tab.VersioneFwCPU
                        MyJs.VersioneFwTestaBT = tab.VersioneFwTestaBT
                        MyJs.VersioneHwCPU = tab.VersioneHwCPU
                        MyJs.VersioneHwTestaBT = tab.VersioneHwTestaBT
                        If Me.InvokeRequired Then
                            Me.Invoke(Sub()
                                          txtSeriale.Text = MyJs.SerialeCPU
                                          txtHwFwVersion.Text = MyJs.VersioneFwCPU & " - " & MyJs.VersioneHwCPU
                                          txtSerialeHead.Text = MyJs.SerialeTestaBT
                                          txtHwFwHead.Text = MyJs.VersioneFwTestaBT & " - " & MyJs.VersioneHwTestaBT
                                          ' Runs after MyJs has the new versions, because the
                                          ' firmware check reads them.
                                          VerificaNuovoFirmware()
                                      End Sub)
                        Else
                            txtSeriale.Text = MyJs.SerialeCPU
                            txtHwFwVersion.Text = MyJs.VersioneFwCPU & " - " & MyJs.VersioneHwCPU
                            txtSerialeHead.Text = MyJs.SerialeTestaBT
                            txtHwFwHead.Text = MyJs.VersioneFwTestaBT & " - " & MyJs.VersioneHwTestaBT
                            VerificaNuovoFirmware()
                        End If
                    Else
                        'errore
                        CodaComandiUSB.Clear()
                        If Not IsNothing(tab.Errore) Then
                            MessageBox.Show(tab.Errore.Description, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Si è verificato un errore!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If
                    VerificaMessaggiInCoda()
                Case JsUSBEnum.CommandResponse.FwUpdate
                    Select Case messaggio(JsEnum.HeaderDataPositionIndex.SubCommand)
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                            MessageBox.Show("Codice Gestore Errato!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()
                        Case JsUSBEnum.SubCommandResponse.OperationFailed
                            MessageBox.Show("Errore nell'invio dei dati.", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()

                        ' A firmware image for a different peripheral ends the update and drops
                        ' the remaining packets.
                        Case JsUSBEnum.SubCommandResponse.PerifericaErrata
                            MessageBox.Show("Firmware non compatibile con il dispositivo corrente", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CodaComandiUSB.Clear()

                        Case JsUSBEnum.SubCommandResponse.CheckSumErrato
                            ConsoleOut("CHECKSUM ERRATO ************************* *************************** ****************************** ***************************")
                            'potrei pensare ad un riavvio dell'ultimo pacchetto
                            ScodaMessaggi(False)
                        ' Acknowledged firmware packets are counted through index and total, and
                        ' only the last one, where index equals total, tells the user to wait for
                        ' the device to restart.
                        Case JsUSBEnum.SubCommandResponse.OperationOK
                            'legge i dati

                            Dim index As Integer = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Index, 2)
                            i = ConvertToInt(messaggio, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
                            If index = i Then
                                MessageBox.Show("Trasferimento dati eseguito, attendere il riavvio del dispositivo!", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If


                    End Select
                    If messaggio(JsEnum.HeaderDataPositionIndex.SubCommand) <> JsUSBEnum.SubCommandResponse.CheckSumErrato Then
                        VerificaMessaggiInCoda()
                    End If


            End Select
        End If
    End Sub
#End Region

#Region "Check Fw"

    ''' <summary>
    ''' Queries the update service for a newer CPU firmware. It only runs when both the CPU hardware
    ''' and firmware versions are non-empty, which happens after a GetInfo reply has filled them.
    ''' </summary>
    Private Sub VerificaNuovoFirmware()
        If MyJs.VersioneHwCPU.Length > 0 And MyJs.VersioneFwCPU.Length > 0 Then

            Dim fw As New boardsync.sync
            Dim auth As New boardsync.ServiceAuthHeader
            auth.username = "YOUR_SERVICE_USERNAME"
            auth.password = "YOUR_SERVICE_PASSWORD"
            fw.ServiceAuthHeaderValue = auth
            ' The handler is attached to a new client on each check, so each call gets its own
            ' completion event.
            AddHandler fw.CheckLatestFwCompleted, AddressOf CheckLatestFwCompleted
            Try
                ' The user name is sent only when a user object exists and its name is non-empty.
                ' Otherwise String.Empty is sent, along with the peripheral id, versions, serial
                ' and this assembly's version.
                If Not IsNothing(Main.utente_js) Then
                    If Main.utente_js.UserName.Length > 0 Then
                        fw.CheckLatestFwAsync(JsEnum.JsPeripheralId.JsCPU, MyJs.VersioneHwCPU, MyJs.VersioneFwCPU, MyJs.SerialeCPU, Assembly.GetExecutingAssembly.GetName.Version.ToString(), Main.utente_js.UserName)
                    Else
                        fw.CheckLatestFwAsync(JsEnum.JsPeripheralId.JsCPU, MyJs.VersioneHwCPU, MyJs.VersioneFwCPU, MyJs.SerialeCPU, Assembly.GetExecutingAssembly.GetName.Version.ToString(), String.Empty)
                    End If
                Else
                    fw.CheckLatestFwAsync(JsEnum.JsPeripheralId.JsCPU, MyJs.VersioneHwCPU, MyJs.VersioneFwCPU, MyJs.SerialeCPU, Assembly.GetExecutingAssembly.GetName.Version.ToString(), String.Empty)
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hides the update button when the check completes, whatever the result in e.
    ''' </summary>
    Private Sub CheckLatestFwCompleted(sender As Object, e As boardsync.CheckLatestFwCompletedEventArgs)
        cmdAggiornaFw.Visible = False
    End Sub

    Private Sub cmdAggiornaFw_Click(sender As Object, e As EventArgs) Handles cmdAggiornaFw.Click
    End Sub

    ''' <summary>
    ''' Turns a firmware download into queued USB packets. e.Result is JSON for GetUpdateFw, and
    ''' nothing happens when it deserializes to Nothing or Result is False.
    ''' </summary>
    Private Sub GetFwDataCompleted(sender As Object, e As boardsync.GetFwDataCompletedEventArgs)
        Dim res As New GetUpdateFw
        Dim ComandoFwUpdateStart As JsFwUpdateStart
        Dim fwUSB As JsUSBFwUpdate
        Dim comandi As New List(Of Byte())
        Dim comando() As Byte
        res = JsonConvert.DeserializeObject(Of GetUpdateFw)(e.Result)
        If Not IsNothing(res) Then

            If res.Result Then
                ComandoFwUpdateStart = New JsFwUpdateStart()
                comandi.Clear()
                ' The start command packets are queued before the firmware data, so the device
                ' receives FwUpdateStart ahead of the packets that depend on it.
                comandi = ComandoFwUpdateStart.GetComando()
                For Each comando In comandi
                    CodaComandiUSB.Enqueue(comando)
                Next
                ' The firmware data is split into packets for the CPU peripheral under the current
                ' manager code Gestore.
                fwUSB = New JsUSBFwUpdate(Gestore, JsEnum.JsPeripheralId.JsCPU, res.RowData)
                ' Clearing the list does not remove packets already queued, because the queue
                ' holds its own references to the byte arrays.
                comandi.Clear()
                comandi = fwUSB.GetListaComandi()

                ' If the firmware produces no packets, the start packets stay queued and nothing
                ' is sent.
                If comandi.Count > 0 Then
                    For Each comando In comandi
                        CodaComandiUSB.Enqueue(comando)
                    Next
                    ' The progress total is the whole queue length, start packets included, and
                    ' ScodaMessaggi(False) then begins sending from the head.
                    InitTrasmissioneDati(CodaComandiUSB.Count, "")
                    ScodaMessaggi(False)
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub Js_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave

    End Sub

    Private Sub cmdLeggiInfo_Click(sender As Object, e As EventArgs) Handles cmdLeggiInfo.Click
        GetJsReadyInformation()
    End Sub

    Private Sub cmdMostraDatiDebug_Click(sender As Object, e As EventArgs) Handles cmdMostraDatiDebug.Click
        ' One debug window is created on first use and shown again on later clicks, always bound
        ' to the same DebugText.
        If IsNothing(MyJsDebug) Then
            MyJsDebug = New JsDebug(DebugText)
        End If
        MyJsDebug.Show()

    End Sub

    Private Sub cmdCambiaGestore_Click(sender As Object, e As EventArgs) Handles cmdCambiaGestore.Click
        ' Opens the manager-change dialog modally, with this control and its culture. The
        ' CambioGestore reply handled above relies on NuovoGestoreRequest holding the requested
        ' code.
        Dim frm As New Cambiogestore(Me, "Js")
        frm.culture = culture
        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Saves the form's current configuration, price bands and manager info to a .jsc JSON file,
    ''' overwriting the file already open or asking for a new name.
    ''' </summary>
    Private Sub cmdSalva_Click(sender As Object, e As EventArgs) Handles cmdSalva.Click

        Dim tabella As String = ""
        Dim d As SVJsConfiguration
        ' The form values replace MyJs's configuration and price list before serialization, so the
        ' device model also takes on any unsent edits.
        d = PrelevaConfigurazioneForm()
        MyJs.Configurazione = d.Configurazione
        MyJs.ListaPrezzi = d.ListaPrezzi
        MyJs.InfoGestore = New JsInfoGestore(0)
        MyJs.InfoGestore.NomeGestore = txtNomeGestore.Text
        MyJs.InfoGestore.DescrizioneDA = txtDescrizioneDA.Text
        ' The resolver leaves out the manager code, the creation date, the USB packet header and
        ' checksum fields and the command state fields. The j1data, j2data and j3data instances
        ' only supply the types those rules apply to.
        Dim resolver As New UtilityJson.RenameAndIgnoreProperty()
        Dim j1data As New JsUsbDataPacket
        Dim j2data As New JsUsbDataCommand
        Dim j3data As New JsInfoGestore(0)
        resolver.IgnoreProperty(MyJs.GetType, "Gestore")
        resolver.IgnoreProperty(MyJs.Configurazione.GetType, "CodiceGestore")
        resolver.IgnoreProperty(MyJs.Configurazione.GetType, "DataCreazione")
        resolver.IgnoreProperty(j1data.GetType, "Code")
        resolver.IgnoreProperty(j1data.GetType, "Index")
        resolver.IgnoreProperty(j1data.GetType, "SubCommand")
        resolver.IgnoreProperty(j1data.GetType, "TotalTransmission")
        resolver.IgnoreProperty(j1data.GetType, "DataLen")
        resolver.IgnoreProperty(j1data.GetType, "Checksum")
        resolver.IgnoreProperty(j1data.GetType, "Data")
        resolver.IgnoreProperty(j2data.GetType, "needResponse")
        resolver.IgnoreProperty(j2data.GetType, "Errore")
        resolver.IgnoreProperty(j2data.GetType, "Status")
        resolver.IgnoreProperty(j3data.GetType, "gestore")
        ' NomeGestore is excluded, so of the two text boxes copied above only DescrizioneDA
        ' reaches the file.
        resolver.IgnoreProperty(j3data.GetType, "NomeGestore")
        Dim settings As New JsonSerializerSettings
        settings.ContractResolver = resolver
        ' Dates are written in ISO 8601 form.
        settings.DateFormatHandling = DateFormatHandling.IsoDateFormat
        If Not IsNothing(MyJs) Then
            Dim tabellaFS As JsDevice = MyJs
            ' tabellaFS is the same object as MyJs, so replacing its band list with
            ' PrelevaPrimeFasce(NFasce) also changes MyJs.ListaPrezzi.
            tabellaFS.ListaPrezzi = MyJs.ListaPrezzi.PrelevaPrimeFasce(MyJs.ListaPrezzi.NFasce)

            tabella = JsonConvert.SerializeObject(tabellaFS, settings)
            ' With a file already open, the save overwrites it without asking, because
            ' OpenTextFileWriter is called with append set to False.
            If FileNameopened.Trim.Length > 0 Then
                Try
                    Dim output As System.IO.StreamWriter
                    output = My.Computer.FileSystem.OpenTextFileWriter(FileNameopened, False)
                    output.WriteLine(tabella)
                    output.Close()
                    MsgBox("Salvataggio eseguito correttamente!", MsgBoxStyle.Information, "Operazione eseguita")
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                Dim saveFileDialog As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
                saveFileDialog.Filter = "Js configuration file|*.jsc"
                saveFileDialog.Title = "Salva la configurazione su disco"
                saveFileDialog.ShowDialog()
                ' A cancelled dialog leaves FileName empty, so nothing is written. After a save
                ' the name is remembered, so the next save goes straight to that file.
                If saveFileDialog.FileName <> "" Then
                    Dim output As System.IO.StreamWriter
                    output = My.Computer.FileSystem.OpenTextFileWriter(saveFileDialog.FileName, False)
                    output.WriteLine(tabella)
                    output.Close()
                    FileNameopened = saveFileDialog.FileName
                    lblFileName.Text = FileNameopened
                End If

            End If
        End If

    End Sub

End Class
