''' <summary>
''' A form that reads and writes card/tag keys through the Js caller. Every device operation needs a
''' positive ActiveToken, so a command started without one is recorded in waitFor and run again from
''' TokenReceivedAction once a token arrives.
''' </summary>
Public Class KeyManager
    ''' <summary>
    ''' Zero means no usable token. TokenReceivedAction stores the value it receives here, and a
    ''' TokenErrato response resets it to 0, so the next write path asks for a new token instead of
    ''' sending the command.
    ''' </summary>
    Public Property ActiveToken As Integer = 0
    ''' <summary>
    ''' Flag byte that comes with each token. When ExamineBit reports bit 1 set, the reset button
    ''' stays disabled and lblAlertBattesimo shows the automatic-baptism warning.
    ''' </summary>
    Public Property Flag1JS As Byte = 0
    ''' <summary>
    ''' The last card read. Within this class it is only cleared in Load. ElaboraRispostaKeyInfo,
    ''' the create and credit buttons, and SetResetChiave all read it, so it has to be filled before
    ''' KeyInfoReceived is called.
    ''' </summary>
    Public Property MyCardInfo As KeyInfoResponse
    ''' <summary>
    ''' Holds at most one pending command: status True means a command is waiting, and CommandInWait
    ''' holds the CardCommand value to replay. Starting a new command overwrites the previous one.
    ''' </summary>
    Private Class waitingForCommand
        Dim _status As Boolean = False
        Dim _CommandInWait As Integer = 0

        Public Property status() As Boolean
            Get
                Return _status
            End Get
            Set(ByVal value As Boolean)
                _status = value
            End Set
        End Property

        Public Property CommandInWait() As Integer
            Get
                Return _CommandInWait
            End Get
            Set(ByVal value As Integer)
                _CommandInWait = value
            End Set
        End Property

    End Class

    Dim cultInfo As Globalization.CultureInfo
    ''' <summary>
    ''' Kept in step with txtCodiceGestoreChiave by the KeyUp handler and passed to every read and
    ''' write call. It is a Long because accepted values go up to 4,000,000,000, which is beyond the
    ''' Integer range.
    ''' </summary>
    Dim Codicegestorechiave As Long = 0
    Public Property utenteJs As LoggedGestore = Nothing
    Public Property IdLicenza As Integer = 0
    Dim waitFor As waitingForCommand
    Public cult As System.Resources.ResourceManager
    Dim MyCaller As Js
    ''' <summary>
    ''' waitFor is created here because every click handler and callback writes to it.
    ''' </summary>
    Public Sub New(ByVal device As JsDevice, caller As Js, utente As LoggedGestore)

        ' This call is required by the designer.
        InitializeComponent()
        MyCaller = caller
        utenteJs = utente
        ' Add any initialization after the InitializeComponent() call.
        waitFor = New waitingForCommand
    End Sub

    ''' <summary>
    ''' Every write control starts disabled and is enabled only after a successful card read in
    ''' ElaboraRispostaKeyInfo. A token request is sent last, once the form is set up.
    ''' </summary>
    Private Sub KeyManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LocalizeIT(MyCaller.culture)
        cmdCreaChiaveUtente.Enabled = False
        cmdImpostaCreditoChiave.Enabled = False
        txtCredito.Enabled = False
        txtJsGruppoChiave.Enabled = False
        txtStatoOperazione.BackColor = Color.White
        cmdResetChiave.Enabled = False
        MyCardInfo = Nothing
        txtCodiceGestoreChiave.UseSystemPasswordChar = False
        txtCodiceGestoreChiave.Text = "0"
        txtCodiceGestoreChiave.UseSystemPasswordChar = True
        If IsNothing(utenteJs) = False Then
            If IsNothing(utenteJs.UtenteLoggato) = False Then
                txtLicenzeTag.Text = utenteJs.KeyLicense & " licenze"
            Else : txtLicenzeTag.Text = "Accesso non eseguito"
            End If
        Else : txtLicenzeTag.Text = "Accesso non eseguito"
        End If

        MyCaller.RequestNewToken()
    End Sub

#Region "localizzazione"

    ''' <summary>
    ''' Builds the resource base name from the culture string; for example, "it-IT" gives
    ''' "DorveNia.it-IT.js". Setting CurrentUICulture affects the whole UI thread, and cultInfo is
    ''' reused later to parse the credit text in ScriviChiave.
    ''' </summary>
    Private Sub LocalizeIT(culture As String)
        cultInfo = New Globalization.CultureInfo(culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = cultInfo
        cult = New Resources.ResourceManager("DorveNia." & culture & ".js", GetType(Bi).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub

    Private Sub CaricaLingua()
        Utility.SetUiCulture(Me, cult)
    End Sub
#End Region

    ''' <summary>
    ''' Marks GetCardInfo as pending before the call, so TokenReceivedAction can run the read again
    ''' when a token arrives. ActiveToken is passed as it stands, even when it is 0.
    ''' </summary>
    Private Sub cmdLeggiChiave_Click(sender As Object, e As EventArgs) Handles cmdLeggiChiave.Click
        waitFor.status = True
        waitFor.CommandInWait = JsEnum.CardCommand.GetCardInfo
        MyCaller.LeggiChiave(Codicegestorechiave, ActiveToken)
    End Sub

    ''' <summary>
    ''' Clears the caller's kmActive reference when the form closes.
    ''' </summary>
    Private Sub KeyManager_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        MyCaller.kmActive = Nothing
    End Sub

    ''' <summary>
    ''' Clears the pending command before handing over to the UI thread. The callback may arrive on
    ''' another thread, so Invoke runs the processing synchronously on the form's thread before this
    ''' method returns.
    ''' </summary>
    Public Sub KeyInfoReceived()
        waitFor.status = False
        waitFor.CommandInWait = 0
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ElaboraRispostaKeyInfo())
        Else : ElaboraRispostaKeyInfo()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when MyCardInfo is Nothing, or when Status is False and Errore is Nothing. On
    ''' success, the profile code decides which buttons end up enabled. Later assignments in each
    ''' Case override the defaults set just above the Select.
    ''' </summary>
    Private Sub ElaboraRispostaKeyInfo()
        If IsNothing(MyCardInfo) = False Then
            If MyCardInfo.Status Then
                ' This default applies to the UTENTE case. The other two profile cases turn the
                ' reset button off again.
                cmdResetChiave.Enabled = (ExamineBit(Flag1JS, 1) = False)
                cmdCreaChiaveUtente.Enabled = True
                cmdImpostaCreditoChiave.Enabled = True
                txtStatoOperazione.BackColor = Drawing.Color.White
                Select Case MyCardInfo.Key.CodiceProfilo
                    Case JsEnum.ECodiceProfilo.TAG_VERGINE
                        txtStatoOperazione.Text = "Card/tag vergine"
                        cmdImpostaCreditoChiave.Enabled = False
                        ' The serial is converted to UInt32, split into 4 bytes by GetBytes and
                        ' printed as hex. CUInt throws OverflowException if SerialeCard is outside
                        ' 0 to 4294967295.
                        txtSeriale.Text = ConvertToPrintableHex(GetBytes(4, CUInt(MyCardInfo.Key.SerialeCard), False), 0, 4, False)
                        ' For a blank tag the reset button ends up disabled: And with False gives
                        ' False whatever the flag holds.
                        cmdResetChiave.Enabled = (False And ExamineBit(Flag1JS, 1) = False)
                        txtTipoTag.Text = "VERGINE"
                    Case JsEnum.ECodiceProfilo.UTENTE
                        txtStatoOperazione.Text = "Card/tag utente"
                        txtSeriale.Text = ConvertToPrintableHex(GetBytes(4, CUInt(MyCardInfo.Key.SerialeCard), False), 0, 4, False)
                        ' The stored value is converted with the tag's Decimali and shown with
                        ' that many decimal places; for example, Decimali = 2 gives the format
                        ' "F2". The casts expect a UTENTE key to be a TagOperatore, otherwise
                        ' InvalidCastException is thrown.
                        txtCredito.Text = ConverCentInDecimal(CType(MyCardInfo.Key, TagOperatore).Valorechiave, CType(MyCardInfo.Key, TagOperatore).Decimali).ToString("F" & CType(MyCardInfo.Key, TagOperatore).Decimali)
                        txtJsGruppoChiave.Text = CType(MyCardInfo.Key, TagOperatore).GruppoChiave
                        txtTipoTag.Text = "UTENTE"
                        cmdCreaChiaveUtente.Enabled = False
                    Case JsEnum.ECodiceProfilo.TAG_SENZA_LICENZA
                        txtStatoOperazione.Text = "Card/tag senza licenza JS"
                        cmdImpostaCreditoChiave.Enabled = False
                        txtSeriale.Text = ConvertToPrintableHex(GetBytes(4, CUInt(MyCardInfo.Key.SerialeCard), False), 0, 4, False)
                        cmdResetChiave.Enabled = False
                        txtTipoTag.Text = "NO LICENSE"
                End Select
                ' The credit and group boxes follow the credit button. Only the UTENTE profile
                ' leaves that button on, so only user tags become editable.
                txtJsGruppoChiave.Enabled = cmdImpostaCreditoChiave.Enabled
                txtCredito.Enabled = cmdImpostaCreditoChiave.Enabled
            Else
                ' On any reported error the card fields are reset and all write buttons are
                ' disabled. The NoLicense case may turn the create button back on.
                If IsNothing(MyCardInfo.Errore) = False Then
                    txtStatoOperazione.BackColor = Drawing.Color.Red
                    txtSeriale.Text = ""
                    txtCredito.Text = "0,00"
                    txtJsGruppoChiave.Text = "0"
                    txtTipoTag.Text = ""
                    cmdResetChiave.Enabled = (False And ExamineBit(Flag1JS, 1) = False)
                    cmdCreaChiaveUtente.Enabled = False
                    cmdImpostaCreditoChiave.Enabled = False
                    Select Case MyCardInfo.Errore.Code
                        Case JsUSBEnum.SubCommandResponse.OperationFailed : txtStatoOperazione.Text = "Impossibile leggere/scrivere la chiave/Tag"
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato : txtStatoOperazione.Text = "Codice Gestore Errato!"
                        ' A card without a license can be given one only when a user is logged in
                        ' and has at least one remaining key license (KeyLicense > 0).
                        Case JsUSBEnum.SubCommandResponse.NoLicense
                            If IsNothing(utenteJs) = False Then
                                If IsNothing(utenteJs.UtenteLoggato) = False Then
                                    cmdCreaChiaveUtente.Enabled = utenteJs.KeyLicense > 0
                                Else : cmdCreaChiaveUtente.Enabled = False
                                End If
                            Else : cmdCreaChiaveUtente.Enabled = False
                            End If
                            ' This case reads MyCardInfo.Key, so an error response with NoLicense
                            ' must still carry the key.
                            txtSeriale.Text = ConvertToPrintableHex(GetBytes(4, CUInt(MyCardInfo.Key.SerialeCard), False), 0, 4, False)
                            txtStatoOperazione.Text = "Chiave/Tag non utilizzabile con i sistemi Js, è necessario trasferire una licenza valida per l'utilizzo!"
                        Case JsUSBEnum.SubCommandResponse.TokenErrato
                            ' Dropping the token makes the next write path call RequestNewToken
                            ' instead of reusing the rejected token.
                            ActiveToken = 0
                            txtStatoOperazione.Text = "Impossibile leggere/scrivere la chiave/Tag"
                        Case JsUSBEnum.SubCommandResponse.SerialeCardErrato : txtStatoOperazione.Text = "E' necessario leggere la card/Tag prima di effettuare la scrittura"
                        Case JsUSBEnum.SubCommandResponse.CardNotPresent
                            txtStatoOperazione.BackColor = Drawing.Color.Green
                            txtStatoOperazione.Text = "Nessuna card rilevata!"
                        Case Else : txtStatoOperazione.Text = "Risposta non riconosciuta!!!!"
                    End Select
                    txtJsGruppoChiave.Enabled = cmdImpostaCreditoChiave.Enabled
                    txtCredito.Enabled = cmdImpostaCreditoChiave.Enabled

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks ResetCard as pending. If SetResetChiave finds no token it requests one, and
    ''' TokenReceivedAction then runs the reset again.
    ''' </summary>
    Private Sub cmdResetChiave_Click(sender As Object, e As EventArgs) Handles cmdResetChiave.Click
        waitFor.status = True
        waitFor.CommandInWait = JsEnum.CardCommand.ResetCard
        SetResetChiave(False, False, 0)
    End Sub

    ''' <summary>
    ''' Nothing happens, and waitFor is left untouched, when no card has been read. An unlicensed
    ''' tag first needs a license id from the server. Every other profile only gets the manager code
    ''' written.
    ''' </summary>
    Private Sub cmdCreaChiaveUtente_Click(sender As Object, e As EventArgs) Handles cmdCreaChiaveUtente.Click
        If IsNothing(MyCardInfo) = False Then
            If IsNothing(MyCardInfo.Key) = False Then
                waitFor.status = True
                Select Case MyCardInfo.Key.CodiceProfilo
                    Case JsEnum.ECodiceProfilo.TAG_SENZA_LICENZA
                        If CheckForInternetConnection() Then
                            waitFor.CommandInWait = JsEnum.CardCommand.SetLicenzaeCodiceGestoreCard
                            ' The web call runs on the UI thread and blocks it until it returns.
                            ' The id is kept in the IdLicenza field so that a replay from
                            ' TokenReceivedAction sends the same license.
                            IdLicenza = RichiediLicenza(MyCardInfo.Key.SerialeCard)
                            If IdLicenza > 0 Then
                                SetResetChiave(True, True, IdLicenza)
                            Else : waitFor.status = False
                            End If
                        Else : waitFor.status = False
                            txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                            txtStatoOperazione.Text = "Server licenze non raggiungibile, verificare la connessione ad Internet e riprovare"
                        End If
                    Case Else
                        waitFor.CommandInWait = JsEnum.CardCommand.SetCodiceGestoreCard
                        SetResetChiave(True, False, 0)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the license id granted by the server, or 0. Every path that returns 0 first writes
    ''' the reason into txtStatoOperazione on an orange-red background. The credentials come from
    ''' MyCaller.UtenteJsLogged, while the remaining count is stored on utenteJs.
    ''' </summary>
    Private Function RichiediLicenza(SerialeCard As Long) As Integer
        Dim Req As New License.LicenseRequest
        Dim Res As New LicenseResponse.LicenseRequest
        Dim jsonres As String = ""
        If IsNothing(MyCaller.UtenteJsLogged) = False Then
            If IsNothing(MyCaller.UtenteJsLogged.UtenteLoggato) = False Then
                Req.IdAzienda = MyCaller.UtenteJsLogged.UtenteLoggato.IdAzienda
                Req.pass = MyCaller.UtenteJsLogged.UtenteLoggato.password
                Req.user = MyCaller.UtenteJsLogged.UtenteLoggato.UserName
                Req.SerialeCard = SerialeCard
                Dim ls As New jspayservicesLicense.deviceadmin()
                Dim lsu As New jspayservicesLicense.ServiceAuthHeader
                lsu.username = "YOUR_SERVICE_USERNAME"
                lsu.password = "YOUR_SERVICE_PASSWORD"
                ls.ServiceAuthHeaderValue = lsu
                Try
                    ' Failures of the service call itself fall to the outer Catch and are reported
                    ' as the server being unreachable. Failures while parsing the JSON reply fall
                    ' to the inner Catch.
                    jsonres = ls.requestlicense(Newtonsoft.Json.JsonConvert.SerializeObject(Req))
                    If jsonres.Length > 0 Then
                        Try
                            Res = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LicenseResponse.LicenseRequest)(jsonres)
                            If IsNothing(Res) = False Then
                                ' The remaining-license count is refreshed whenever a reply is
                                ' parsed, even when no license is granted.
                                utenteJs.KeyLicense = Res.Remaining
                                txtLicenzeTag.Text = utenteJs.KeyLicense & " licenze"
                                If Res.IdLicenza > 0 Then
                                    Return Res.IdLicenza
                                Else
                                    If IsNothing(Res.Errore) = False Then
                                        txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                                        txtStatoOperazione.Text = Res.Errore.Description
                                        Return 0
                                    Else
                                        txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                                        txtStatoOperazione.Text = "Nessuna licenza ricevuta dal Server"
                                        Return 0
                                    End If
                                End If
                            Else
                                txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                                txtStatoOperazione.Text = "Si è verificato un errore nella risposta"
                                Return 0
                            End If
                        Catch ex As Exception
                            txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                            txtStatoOperazione.Text = "Si è verificato un errore nella richiesta"
                            Return 0
                        End Try
                    Else
                        txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                        txtStatoOperazione.Text = "Si è verificato un errore nella risposta"
                        Return 0
                    End If
                Catch ex As Exception
                    txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                    txtStatoOperazione.Text = "Server licenze non raggiungibile, verificare la connessione ad Internet e riprovare"
                    Return 0
                End Try
            Else
                txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
                txtStatoOperazione.Text = "Nessun utente loggato su JS, effettuare il login e riprovare"
                Return 0
            End If
        Else
            txtStatoOperazione.BackColor = Drawing.Color.OrangeRed
            txtStatoOperazione.Text = "Nessun utente loggato su JS, effettuare il login e riprovare"
            Return 0
        End If

    End Function

    ''' <summary>
    ''' write and enableFirstLevel select the operation: (False, False) resets, (True, False) sets
    ''' the manager code, and (True, True) also applies IdLicenza. Without a token this only
    ''' requests one and relies on the caller having set waitFor for the replay. MyCardInfo.Key must
    ''' not be Nothing.
    ''' </summary>
    Private Sub SetResetChiave(write As Boolean, enableFirstLevel As Boolean, IdLicenza As Integer)
        If ActiveToken > 0 Then
            MyCaller.SetResetChiave(Codicegestorechiave, ActiveToken, CUInt(MyCardInfo.Key.SerialeCard), write, enableFirstLevel, IdLicenza)
        Else
            MyCaller.RequestNewToken()
        End If
    End Sub

    ''' <summary>
    ''' Marks SetCardInfo as pending. ScriviChiave also does this itself when no token is held.
    ''' </summary>
    Private Sub cmdImpostaCreditoChiave_Click(sender As Object, e As EventArgs) Handles cmdImpostaCreditoChiave.Click
        waitFor.status = True
        waitFor.CommandInWait = JsEnum.CardCommand.SetCardInfo
        ScriviChiave()
    End Sub

    ''' <summary>
    ''' Marshals the token callback onto the form's thread, because the handler changes controls.
    ''' </summary>
    Public Sub TokenReceived(ByVal thisToken As Integer, ByVal Flag1 As Byte, ByVal SubCommandErrorCode As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() TokenReceivedAction(thisToken, Flag1, SubCommandErrorCode))
        Else : TokenReceivedAction(thisToken, Flag1, SubCommandErrorCode)
        End If
    End Sub

    ''' <summary>
    ''' Stores the token and flag, refreshes the reset button and warning, and then replays any
    ''' pending command. The three replays that clear waitFor leave nothing to repeat.
    ''' SetCodiceGestoreCard and SetLicenzaeCodiceGestoreCard stay pending until
    ''' KeyCodeResetResponseReceived clears them, so another token arriving first sends the write
    ''' again.
    ''' </summary>
    Public Sub TokenReceivedAction(ByVal thisToken As Integer, ByVal Flag1 As Byte, ByVal SubCommandErrorCode As Integer)
        ActiveToken = thisToken
        Flag1JS = Flag1
        Dim KeyOK As Boolean = False
        If IsNothing(MyCardInfo) = False Then
            If IsNothing(MyCardInfo.Key) = False Then KeyOK = True
        End If
        If ActiveToken > 0 Then
            ' KeyOK requires a card that has already been read, because SetResetChiave uses the
            ' key's serial.
            cmdResetChiave.Enabled = (KeyOK And ExamineBit(Flag1JS, 1) = False)
            If ExamineBit(Flag1JS, 1) = True Then
                lblAlertBattesimo.Text = "Attenzione, sistema abilitato al battesimo automatico, il reset delle chiavi non sarà possibile"
            Else : lblAlertBattesimo.Text = ""
            End If
            If waitFor.status Then
                Select Case waitFor.CommandInWait
                    Case JsEnum.CardCommand.SetCardInfo
                        waitFor.status = False
                        waitFor.CommandInWait = 0
                        ScriviChiave()
                    Case JsEnum.CardCommand.GetCardInfo
                        waitFor.status = False
                        waitFor.CommandInWait = 0
                        MyCaller.LeggiChiave(Codicegestorechiave, ActiveToken)
                    Case JsEnum.CardCommand.ResetCard
                        waitFor.status = False
                        waitFor.CommandInWait = 0
                        SetResetChiave(False, False, 0)
                    Case JsEnum.CardCommand.SetCodiceGestoreCard
                        SetResetChiave(True, False, 0)
                    Case JsEnum.CardCommand.SetLicenzaeCodiceGestoreCard
                        SetResetChiave(True, True, IdLicenza)
                End Select
            End If
        Else
            ' A zero token closes the form only when the reader is reported missing. Any other
            ' error code leaves it open with no token.
            If SubCommandErrorCode = JsUSBEnum.SubCommandResponse.ReaderNotPresent Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the pending command first. This ends the write replays that TokenReceivedAction
    ''' leaves pending.
    ''' </summary>
    Public Sub KeyCodeResetResponseReceived(res As KeyCodeResetResponse)
        waitFor.status = False
        waitFor.CommandInWait = 0
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ElaboraRispostaKeyCodeReset(res))
        Else : ElaboraRispostaKeyCodeReset(res)
        End If

    End Sub

    ''' <summary>
    ''' A Nothing response, or a failed response without Errore, changes nothing on screen. On error
    ''' the card fields are cleared, but the button states are left as they were.
    ''' </summary>
    Private Sub ElaboraRispostaKeyCodeReset(res As KeyCodeResetResponse)
        If IsNothing(res) = False Then
            If res.Status Then
                txtStatoOperazione.BackColor = Drawing.Color.White
                Dim IdLicenzaapplicata As Integer = res.IdLicenzaApplicata
                txtStatoOperazione.Text = "Operazione eseguita"
            Else
                If IsNothing(res.Errore) = False Then
                    txtStatoOperazione.BackColor = Drawing.Color.Red
                    txtSeriale.Text = ""
                    txtCredito.Text = "0,00"
                    txtJsGruppoChiave.Text = "0"
                    txtTipoTag.Text = ""
                    Select Case res.Errore.Code
                        Case JsUSBEnum.SubCommandResponse.OperationFailed : txtStatoOperazione.Text = "Impossibile leggere/scrivere la chiave/Tag"
                        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato : txtStatoOperazione.Text = "Codice Gestore Errato!"
                        Case JsUSBEnum.SubCommandResponse.NoLicense : txtStatoOperazione.Text = "Chiave/Tag non utilizzabile con i sistemi Js, è necessario trasferire una licenza valida per l'utilizzo!"
                        Case JsUSBEnum.SubCommandResponse.TokenErrato
                            ' Zeroing the token makes the next write request a fresh token first.
                            ActiveToken = 0
                            txtStatoOperazione.Text = "Impossibile leggere/scrivere la chiave/Tag, riprovare!"
                        Case JsUSBEnum.SubCommandResponse.SerialeCardErrato : txtStatoOperazione.Text = "E' necessario leggere la card/Tag prima di effettuare la scrittura"
                        Case JsUSBEnum.SubCommandResponse.CardNotPresent
                            txtStatoOperazione.BackColor = Drawing.Color.Green
                            txtStatoOperazione.Text = "Nessuna card rilevata!"
                        Case JsUSBEnum.SubCommandResponse.CardFull
                            txtStatoOperazione.Text = res.Errore.Description
                        Case JsUSBEnum.SubCommandResponse.CardNotBlank
                            txtStatoOperazione.Text = res.Errore.Description
                        Case Else : txtStatoOperazione.Text = "Risposta non riconosciuta!!!!"
                    End Select
                    txtStatoOperazione.Text = res.Errore.Description
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the read key with the values from the form and sends it. A blank tag becomes a UTENTE
    ''' tag, FlagChiave is reset to 0, and the casts require the key to be a TagOperatore. With no
    ''' token, the write is parked as SetCardInfo and a token is requested.
    ''' </summary>
    Private Sub ScriviChiave()
        If ActiveToken > 0 Then
            If IsNothing(MyCardInfo) = False Then
                If IsNothing(MyCardInfo.Key) = False Then

                    Dim tag As ITagGeneric = MyCardInfo.Key
                    If tag.CodiceProfilo = JsEnum.ECodiceProfilo.TAG_VERGINE Then
                        'Se il tag è vergine lo convertiamo in utente!
                        tag.CodiceProfilo = JsEnum.ECodiceProfilo.UTENTE
                    End If

                    CType(tag, TagOperatore).CodiceGestoreChiave = Codicegestorechiave
                    CType(tag, TagOperatore).GruppoChiave = txtJsGruppoChiave.Text
                    CType(tag, TagOperatore).FlagChiave = 0
                    ' The credit text is parsed with cultInfo from LocalizeIT and the tag's
                    ' Decimali, so the decimal separator follows the UI culture.
                    CType(tag, TagOperatore).Valorechiave = ConvertValueInCent(txtCredito.Text, cultInfo, CType(tag, TagOperatore).Decimali)
                    MyCaller.ScriviChiave(Codicegestorechiave, tag, ActiveToken)
                End If
            End If
        Else
            waitFor.status = True
            waitFor.CommandInWait = JsEnum.CardCommand.SetCardInfo
            MyCaller.RequestNewToken()
        End If
    End Sub

    ''' <summary>
    ''' Accepts only whole numbers from 0 to 4,000,000,000. IsNumeric also accepts text with
    ''' separators or a sign, so "," "." and "-" are rejected explicitly. For example, "5000000000"
    ''' fails the range check, and the field falls back to 0.
    ''' </summary>
    Private Sub txtCodiceGestoreChiave_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCodiceGestoreChiave.KeyUp
        If (IsNumeric(txtCodiceGestoreChiave.Text)) Then
            If txtCodiceGestoreChiave.Text.Length > 0 Then
                If CLng(txtCodiceGestoreChiave.Text) > 4000000000 Or txtCodiceGestoreChiave.Text.Contains(",") Or txtCodiceGestoreChiave.Text.Contains(".") Or txtCodiceGestoreChiave.Text.Contains("-") Then
                    MessageBox.Show("Codice gestore non valido!" & vbNewLine & "Valori ammessi : numeri da 0 a 4.000.000.000", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCodiceGestoreChiave.Text = ""
                    txtCodiceGestoreChiave.Focus()
                    txtCodiceGestoreChiave.SelectAll()
                    Codicegestorechiave = 0
                Else : Codicegestorechiave = CLng(txtCodiceGestoreChiave.Text)
                End If
            Else : txtCodiceGestoreChiave.UseSystemPasswordChar = False
                txtCodiceGestoreChiave.Text = "0"
                txtCodiceGestoreChiave.UseSystemPasswordChar = True
                Codicegestorechiave = 0
            End If
        Else
            ' Text that is not numeric resets the manager code to 0 and shows "0". The message
            ' appears only if something other than blanks was typed, so clearing the box resets it
            ' silently.
            Codicegestorechiave = 0
            If (txtCodiceGestoreChiave.Text.Trim.Length > 0) Then
                System.Windows.Forms.MessageBox.Show(cult.GetString("solo_numeri"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            txtCodiceGestoreChiave.UseSystemPasswordChar = False
            txtCodiceGestoreChiave.Text = "0"
            txtCodiceGestoreChiave.UseSystemPasswordChar = True
            txtCodiceGestoreChiave.Focus()
        End If
    End Sub
End Class
