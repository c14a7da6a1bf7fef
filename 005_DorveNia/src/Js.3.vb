' Manages a USB HID connection to a device and a FIFO queue of outgoing byte frames, with the
' WinForms controls that show the link state and the transfer progress. A timer tick calls
' connect, and the result comes back through one of four callbacks: success, failure, disconnect,
' or an unsolicited message. Commands are built as lists of byte arrays and appended to
' CodaComandiUSB, then InitTrasmissioneDati sizes the progress bar and ScodaMessaggi sends the
' frame at the head of the queue. WriteCompleted lets only one write be outstanding at a time, and
' VerificaMessaggiInCoda removes the head only after it has been handled, then sends the next
' frame. Callbacks can arrive off the UI thread, so every UI change is routed through Invoke when
' InvokeRequired.
Imports System.Threading

Partial Public Class Js
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Disconnect callback: stops polling, closes the link if it still reports connected, resets
  ''' progress, drops MyJs, clears and disables the UI, then restarts the connection timer and
  ''' empties the queue so stale frames are not sent after a reconnect.
  ''' </summary>
  Private Sub deviceDisconnected(ar As IAsyncResult)
    ' Stopped first so a tick cannot start a new connect while this cleanup is running.
    TimerConnessione.Enabled = False
    isUsbAlreadyConnected = False
    If Not IsNothing(JsHidUSBDevice) Then
      If JsHidUSBDevice.isConnected Then
        JsHidUSBDevice.disconnect()
      End If
    End If
    InTrasmissioneDati(False)
    ' Setting MyJs to Nothing makes connectionElapsed build a fresh JsDevice with the current
    ' Gestore on the next connection.
    MyJs = Nothing

    ' Invoke is synchronous, so the callback thread waits until the UI has been cleared before it
    ' restarts the timer.
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(
                Sub()
                  Me.Enabled = False
                  Me.pctUsb.Image = My.Resources.NO_USB24
                  btnConferma.Enabled = False
                  cmdLeggiConfigurazione.Enabled = False
                  cmdCambiaGestore.Enabled = False
                  txtSeriale.Text = ""
                  txtHwFwVersion.Text = ""
                  txtSerialeHead.Text = ""
                  txtHwFwHead.Text = ""
                  lblNewFwInfo.Text = ""
                  txtDescrizioneDA.Text = ""
                  txtNomeGestore.Text = ""
                  If Not IsNothing(kmActive) Then
                    kmActive.Close()
                  End If
                End Sub))
    Else
      Me.Enabled = False
      Me.pctUsb.Image = My.Resources.NO_USB24
      btnConferma.Enabled = False
      cmdLeggiConfigurazione.Enabled = False
      cmdCambiaGestore.Enabled = False
      txtSeriale.Text = ""
      txtHwFwVersion.Text = ""
      txtSerialeHead.Text = ""
      txtHwFwHead.Text = ""
      lblNewFwInfo.Text = ""
      txtDescrizioneDA.Text = ""
      txtNomeGestore.Text = ""
      If Not IsNothing(kmActive) Then
        kmActive.Close()
      End If
    End If
    ' The timer is turned back on only here and in connectionFailed, so polling resumes only after
    ' a failure or a disconnect; connectionElapsed leaves it off.
    TimerConnessione.Enabled = True
    CodaComandiUSB.Clear()
  End Sub

  ''' <summary>
  ''' Shows the progress panel and sets the bar range to 0..total; it must run before the first send
  ''' of a batch.
  ''' </summary>
  Private Sub InitTrasmissioneDati(total As Integer, Optional TextProgress As String = "")
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      ' Setting WriteCompleted here allows
                                      ' InviaProssimoComandosuUSB to send the first frame of the
                                      ' new batch.
                                      WriteCompleted = True
                                      Programming = True
                                      pnlAlertProgramming.Visible = True
                                      If TextProgress = "" Then
                                        lblInProgrammazione.Text = cult.GetString("InProgrammazione")
                                      Else
                                        lblInProgrammazione.Text = TextProgress
                                      End If
                                      pgbInprogrammazione.Enabled = True
                                      pgbInprogrammazione.Style = ProgressBarStyle.Blocks
                                      ' total is the whole queue count at call time, so any frames
                                      ' already queued are counted too; for example 2 queued plus
                                      ' 3 new gives Maximum = 5.
                                      pgbInprogrammazione.Maximum = total
                                      pgbInprogrammazione.Minimum = 0
                                    End Sub))
    Else
      WriteCompleted = True
      Programming = True
      pnlAlertProgramming.Visible = True
      If TextProgress = "" Then
        lblInProgrammazione.Text = cult.GetString("InProgrammazione")
      Else
        lblInProgrammazione.Text = TextProgress
      End If
      pgbInprogrammazione.Enabled = True
      pgbInprogrammazione.Style = ProgressBarStyle.Blocks
      pgbInprogrammazione.Maximum = total
      pgbInprogrammazione.Minimum = 0
    End If
  End Sub
  ''' <summary>
  ''' True shows the panel, advances the bar by one and disables the write buttons; False hides the
  ''' panel, resets the bar to 0 and enables the buttons again.
  ''' </summary>
  Private Sub InTrasmissioneDati(Status As Boolean)
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      Programming = Status
                                      pnlAlertProgramming.Visible = Status
                                      lblInProgrammazione.Text = cult.GetString("InProgrammazione")
                                      pgbInprogrammazione.Enabled = Status
                                      If Status Then
                                        ' Called once for each dequeued frame that leaves others
                                        ' pending; with 3 frames the bar goes 1, 2, then resets to
                                        ' 0 when the queue empties, so it peaks at total - 1.
                                        pgbInprogrammazione.Increment(1)
                                      Else

                                        pgbInprogrammazione.Value = 0
                                      End If
                                      AbilitaControlliScritturaUsb(Not Status)
                                    End Sub))
    Else
      Programming = Status
      pnlAlertProgramming.Visible = Status
      lblInProgrammazione.Text = cult.GetString("InProgrammazione")
      pgbInprogrammazione.Enabled = Status
      If Status Then
        pgbInprogrammazione.Increment(1)
      Else
        pgbInprogrammazione.Value = 0
      End If
      AbilitaControlliScritturaUsb(Not Status)
    End If
  End Sub

  ''' <summary>
  ''' Failure callback: marks the link as down, closes it if it is half open, disables the control,
  ''' empties the queue and re-enables the timer so the next tick tries to connect again.
  ''' </summary>
  Private Sub connectionFailed(ar As IAsyncResult)
    isUsbAlreadyConnected = False
    TimerConnessione.Enabled = False
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      Me.pctUsb.Image = My.Resources.NO_USB24
                                    End Sub))
    Else
      Me.pctUsb.Image = My.Resources.NO_USB24
    End If
    If Not IsNothing(JsHidUSBDevice) Then
      If JsHidUSBDevice.isConnected Then
        JsHidUSBDevice.disconnect()
      End If
      If Me.InvokeRequired Then
        Me.Invoke(New EseguiAsincrono(Sub()
                                        Me.pctUsb.Image = My.Resources.NO_USB24
                                      End Sub))
      Else
        Me.pctUsb.Image = My.Resources.NO_USB24
      End If
    End If


    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      Me.Enabled = False
                                      btnConferma.Enabled = False
                                      cmdLeggiConfigurazione.Enabled = False
                                      cmdCambiaGestore.Enabled = False
                                    End Sub))
    Else
      Me.Enabled = False
      btnConferma.Enabled = False
      cmdLeggiConfigurazione.Enabled = False
      cmdCambiaGestore.Enabled = False
    End If
    CodaComandiUSB.Clear()
    TimerConnessione.Enabled = True
  End Sub

  ''' <summary>
  ''' Success callback: marks the link as up, keeps the timer off while connected, enables the UI,
  ''' then queues the initial info requests.
  ''' </summary>
  Private Sub connectionElapsed(ar As IAsyncResult)
    isUsbAlreadyConnected = True
    TimerConnessione.Enabled = False
    ' An existing MyJs is reused across callbacks; a new one is created only after
    ' deviceDisconnected has cleared it.
    If IsNothing(MyJs) Then
      MyJs = New JsDevice
      MyJs.Gestore = Gestore
    End If
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      Me.Enabled = True
                                      Me.pctUsb.Image = My.Resources.USB24
                                      btnConferma.Enabled = True
                                      cmdLeggiConfigurazione.Enabled = True
                                      cmdCambiaGestore.Enabled = True
                                      Thread.Sleep(10)

                                      ' Runs inside the UI delegate when marshalled, so the
                                      ' queueing and the first send happen on the UI thread.
                                      GetJsReadyInformation()
                                    End Sub))
    Else
      Me.Enabled = True
      Me.pctUsb.Image = My.Resources.USB24
      btnConferma.Enabled = True
      cmdLeggiConfigurazione.Enabled = True
      cmdCambiaGestore.Enabled = True
      Thread.Sleep(10)
      GetJsReadyInformation()
    End If
  End Sub

  ''' <summary>
  ''' Queues the frames produced for changing from the old Gestore code to the new one and starts
  ''' sending them as one progress batch.
  ''' </summary>
  Private Sub AvviaCambioGestore(vecchioGestore As Long, nuovoGestore As Long)
    Dim ComandoCG As New JsCambioGestore(vecchioGestore, nuovoGestore)
    Dim listaComandi As New List(Of Byte())
    listaComandi = ComandoCG.GetComando
    For Each itm As Byte() In listaComandi
      CodaComandiUSB.Enqueue(itm)
    Next
    InitTrasmissioneDati(CodaComandiUSB.Count)
    ScodaMessaggi()
  End Sub

  ''' <summary>
  ''' Queues the GetInfo frames, then the InfoGestore frames, in that order, and starts the batch;
  ''' the device replies arrive through unsolicitedMessageReceived.
  ''' </summary>
  Private Sub GetJsReadyInformation()
    Dim ComandoGI As New JsUSBGetInfo(Gestore)
    Dim listaComandi As New List(Of Byte())

    listaComandi = ComandoGI.GetComando
    For Each itm As Byte() In listaComandi
      CodaComandiUSB.Enqueue(itm)
    Next
    Dim ComandoIG As New JsInfoGestore(Gestore)
    ' Create(True) is called before GetComando so the frames are built in read mode.
    ComandoIG.Create(True)
    listaComandi = ComandoIG.GetComando
    For Each itm As Byte() In listaComandi
      CodaComandiUSB.Enqueue(itm)
    Next
    InitTrasmissioneDati(CodaComandiUSB.Count)

    ScodaMessaggi()
  End Sub


  ''' <summary>
  ''' Builds the configuration command; in read mode (Lettura = True) only the Gestore code is set,
  ''' while in write mode every field comes from the UI. Returns Nothing after a warning when a
  ''' numeric field is out of range, and only write mode can return Nothing.
  ''' </summary>
  Private Function GeneraComandoConfigurazione(Lettura As Boolean) As JsUsbConfigurazione
    Dim cmdConfMacchina As New JsUsbConfigurazione

    cmdConfMacchina.CodiceGestore = Gestore


    If Not Lettura Then
      cmdConfMacchina.AbilitaBattesimoChiavi = chkAbilitaCreazioneChiaviUtente.Checked
      cmdConfMacchina.AbilitaBTUtenti = chkEnableBTUser.Checked
      ' These checkboxes are worded as "disable", so their Checked value is inverted to get the
      ' enable flag.
      cmdConfMacchina.AbilitaEvaBT = Not chkDisableEVABT.Checked
      cmdConfMacchina.AbilitaEVAIrda = Not chkDisableIrDa.Checked
      cmdConfMacchina.AbilitaLettoreBanconote = True
      cmdConfMacchina.AbilitaResto = Not chkJsDisableChange.Checked
      cmdConfMacchina.AbilitaRRMDBSlave = True
      cmdConfMacchina.AbilitaSuoni = Not chkJsDisableSound.Checked
      cmdConfMacchina.AbilitaValidatore = chkAbilitaValidatore.Checked
      cmdConfMacchina.GruppoBaseBT = cmbGruppoBT.SelectedValue
      cmdConfMacchina.GruppoBaseChiave = cmbGruppoBattesimoChiavi.SelectedValue
      ' Val reads the leading number and ignores trailing text, so "123x" gives 123; an empty box
      ' means 0.
      If txtJsGruppo.Text.Length > 0 Then
        If Val(txtJsGruppo.Text) > 65500 Then
          MessageBox.Show(cult.GetString("gruppo_maggiore_65500"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Return Nothing
        End If
        cmdConfMacchina.IdGruppoAzienda = Val(txtJsGruppo.Text)
      Else
        cmdConfMacchina.IdGruppoAzienda = 0
      End If
      cmdConfMacchina.IdProtocolloPrincipale = cmbJsProtocollo.SelectedValue

      If txtJsIrdaPassword.Text.Length > 0 Then
        If Val(txtJsIrdaPassword.Text) > 65500 Then
          MessageBox.Show(cult.GetString("irda_pass_maggiore_65500"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Return Nothing
        End If
        cmdConfMacchina.IrDaPassword = Val(txtJsIrdaPassword.Text)
      Else
        cmdConfMacchina.IrDaPassword = 0
      End If
      If txtJsIrdaSecurity.Text.Length > 0 Then
        If Val(txtJsIrdaSecurity.Text) > 65500 Then
          MessageBox.Show(cult.GetString("irda_sec_maggiore_65500"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Return Nothing
        End If
        cmdConfMacchina.IrDaSecurity = Val(txtJsIrdaSecurity.Text)
      Else
        cmdConfMacchina.IrDaSecurity = 0
      End If

      cmdConfMacchina.MassimoValoreTag = txtMaxValueTag.Text

      ' An empty box defaults to 2 decimals, the same value txtJsNDecimali_KeyUp writes back when
      ' the box reads 0.
      If txtJsNDecimali.Text.Length = 0 Then
        cmdConfMacchina.NDecimali = 2
      Else
        cmdConfMacchina.NDecimali = Val(txtJsNDecimali.Text)
      End If
      ' The number of price lines is sent only for the Price_holding protocol and is checked
      ' against MaxFasce; any other protocol sends 0.
      If cmbJsProtocollo.SelectedValue = JsEnum.Protocolli.Price_holding Then
        If Val(txtNFasce.Text) > JsEnum.LineePrezzi.MaxFasce Then
          MessageBox.Show(cult.GetString("prezzi_maggiore") & " " & JsEnum.LineePrezzi.MaxFasce.ToString & " " & cult.GetString("linee_prezzo"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Return Nothing
        End If


        cmdConfMacchina.NFasce = Val(txtNFasce.Text)
      Else
        cmdConfMacchina.NFasce = 0
      End If

      ' The device name is always exactly 8 characters: "ABCDEFGHIJ" is cut to "ABCDEFGH", and
      ' "AB" is padded with six spaces.
      If txtJsCodice.Text.Trim.Length > 8 Then
        cmdConfMacchina.NomeDevice = txtJsCodice.Text.Trim.Substring(0, 8)
      Else
        cmdConfMacchina.NomeDevice = txtJsCodice.Text.Trim.PadRight(8)
      End If

      cmdConfMacchina.TimeEpoch = utility.GetIntUTCDate(Now)

      cmdConfMacchina.TotalTransmission = 1   'Totali trasmessi X7
      cmdConfMacchina.VisualizzaPrezzi = chkJsVisualizzaPrezzi.Checked
      cmdConfMacchina.AbilitaAltriGruppi = ListaPrezzi.Gruppo3Enabled
    End If
    ' The logged user's culture and IdAzienda are used when available; otherwise the control's
    ' culture field and company id 0.
    If Not IsNothing(UtenteJsLogged) Then
      If Not IsNothing(UtenteJsLogged.UtenteLoggato) Then
        cmdConfMacchina.Create(Lettura, New System.Globalization.CultureInfo(UtenteJsLogged.UtenteLoggato.Culture), UtenteJsLogged.UtenteLoggato.IdAzienda)
      Else
        cmdConfMacchina.Create(Lettura, New System.Globalization.CultureInfo(culture), 0)
      End If
    Else
      cmdConfMacchina.Create(Lettura, New System.Globalization.CultureInfo(culture), 0)
    End If

    Return cmdConfMacchina
  End Function

  ''' <summary>
  ''' Queues, in order, the configuration read, GetInfo, InfoGestore and every frame of every
  ''' price-list read command, then starts them all as one batch.
  ''' </summary>
  Private Sub cmdLeggiConfigurazione_Click(sender As Object, e As EventArgs) Handles cmdLeggiConfigurazione.Click
    Dim cmdConfMacchina As JsUsbConfigurazione = GeneraComandoConfigurazione(True)
    Dim listaComandi As List(Of Byte())

    If Not IsNothing(cmdConfMacchina) Then
      listaComandi = cmdConfMacchina.GetComando
      For Each itm As Byte() In listaComandi
        CodaComandiUSB.Enqueue(itm)
      Next
    End If

    Dim listaComandiFasce As New List(Of Byte())
    Dim ComandoGI As New JsUSBGetInfo(Gestore)

    listaComandiFasce = ComandoGI.GetComando
    For Each itm As Byte() In listaComandiFasce
      CodaComandiUSB.Enqueue(itm)
    Next
    Dim ComandoIG As New JsInfoGestore(Gestore)
    ComandoIG.Create(True)
    listaComandiFasce = ComandoIG.GetComando
    For Each itm As Byte() In listaComandiFasce
      CodaComandiUSB.Enqueue(itm)
    Next

    ' Built with True and Nothing; the culture choice follows the same logged-user fallback as
    ' GeneraComandoConfigurazione.
    Dim cmdlistaPrezzi As JsUsbComandoListaPrezzi
    If Not IsNothing(UtenteJsLogged) Then
      If Not IsNothing(UtenteJsLogged.UtenteLoggato) Then
        cmdlistaPrezzi = New JsUsbComandoListaPrezzi(True, Nothing, New System.Globalization.CultureInfo(UtenteJsLogged.UtenteLoggato.Culture), Gestore, Now)
      Else
        cmdlistaPrezzi = New JsUsbComandoListaPrezzi(True, Nothing, New System.Globalization.CultureInfo(culture), Gestore, Now)
      End If
    Else
      cmdlistaPrezzi = New JsUsbComandoListaPrezzi(True, Nothing, New System.Globalization.CultureInfo(culture), Gestore, Now)
    End If

    Dim listUsbComandi As List(Of JsUsbDataCommand) = cmdlistaPrezzi.GetListaComandi
    For Each ListaCmd As JsUsbDataCommand In listUsbComandi
      listaComandi = ListaCmd.GetComando
      For Each itm As Byte() In listaComandi
        CodaComandiUSB.Enqueue(itm)
      Next
    Next


    ' Progress maximum is the whole queue, including frames queued before this click.
    InitTrasmissioneDati(CodaComandiUSB.Count, "Richiesta inviata, in attesa ricezione dati....")
    ScodaMessaggi()
  End Sub

  ''' <summary>
  ''' Turns the five command buttons on or off together so a new batch cannot be started while one
  ''' is in progress.
  ''' </summary>
  Private Sub AbilitaControlliScritturaUsb(Abilita As Boolean)
    If Me.InvokeRequired Then
      Me.Invoke(New EseguiAsincrono(Sub()
                                      btnConferma.Enabled = Abilita
                                      cmdCambiaGestore.Enabled = Abilita
                                      cmdLeggiConfigurazione.Enabled = Abilita
                                      cmdLeggiInfo.Enabled = Abilita
                                      cmdModificaFasce.Enabled = Abilita
                                    End Sub))
    Else
      btnConferma.Enabled = Abilita
      cmdCambiaGestore.Enabled = Abilita
      cmdLeggiConfigurazione.Enabled = Abilita
      cmdLeggiInfo.Enabled = Abilita
      cmdModificaFasce.Enabled = Abilita
    End If
  End Sub

  ''' <summary>
  ''' Accepts only digits, '.', ',' and Backspace; '.' is rewritten to ',' so "12.5" is typed as
  ''' "12,5".
  ''' </summary>
  Private Sub txtMaxValueTag_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMaxValueTag.KeyPress
    If e.KeyChar <> ChrW(Keys.Back) Then
      e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = ",")
    End If
    If e.KeyChar = "." Then
      e.KeyChar = ","
    End If
  End Sub

  ''' <summary>
  ''' Shared digit-only filter for several numeric boxes; Backspace is always let through.
  ''' </summary>
  Private Sub txtNFasce_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNFasce.KeyPress, txtJsGruppo.KeyPress, txtJsIrdaSecurity.KeyPress,
    txtJsIrdaPassword.KeyPress, txtJsNDecimali.KeyPress, txtJsMonetaBase.KeyPress
    If e.KeyChar <> ChrW(Keys.Back) Then
      e.Handled = Not Char.IsDigit(e.KeyChar)
    End If
  End Sub
  ''' <summary>
  ''' An empty or zero value is replaced by "1" and selected, so the next key press overwrites it.
  ''' </summary>
  Private Sub txtJsMonetaBase_KeyUp(sender As Object, e As KeyEventArgs) Handles txtJsMonetaBase.KeyUp
    If Val(txtJsMonetaBase.Text) = 0.0 Then
      txtJsMonetaBase.Text = "1"
      txtJsMonetaBase.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Keeps the value between 1 and MaxFasce while typing; for example "0" becomes "1".
  ''' </summary>
  Private Sub txtNFasce_KeyUp(sender As Object, e As KeyEventArgs) Handles txtNFasce.KeyUp
    If Val(txtNFasce.Text) = 0.0 Then
      txtNFasce.Text = "1"
      txtNFasce.SelectAll()
    End If
    If Val(txtNFasce.Text) > JsEnum.LineePrezzi.MaxFasce Then
      txtNFasce.Text = JsEnum.LineePrezzi.MaxFasce.ToString
      txtNFasce.SelectAll()
    End If
  End Sub

  Private Sub txtJsIrdaSecurity_KeyUp(sender As Object, e As KeyEventArgs) Handles txtJsIrdaSecurity.KeyUp
    If Val(txtJsIrdaSecurity.Text) > 65500 Then
      txtJsIrdaSecurity.Text = "65500"
      txtJsIrdaSecurity.SelectAll()
    End If
  End Sub

  Private Sub txtJsIrdaPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles txtJsIrdaPassword.KeyUp
    If Val(txtJsIrdaPassword.Text) > 65500 Then
      txtJsIrdaPassword.Text = "65500"
      txtJsIrdaPassword.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Clamps the group to MaxGroupIndex; GeneraComandoConfigurazione still checks the 65500 limit on
  ''' its own.
  ''' </summary>
  Private Sub txtJsGruppo_KeyUp(sender As Object, e As KeyEventArgs) Handles txtJsGruppo.KeyUp
    If Val(txtJsGruppo.Text) > JsEnum.LineePrezzi.MaxGroupIndex Then
      txtJsGruppo.Text = JsEnum.LineePrezzi.MaxGroupIndex.ToString
      txtJsGruppo.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Clamps the decimals to 1..3, with 0 or empty becoming "2", then pushes the value to
  ''' ListaPrezzi so its number format follows on each key release.
  ''' </summary>
  Private Sub txtJsNDecimali_KeyUp(sender As Object, e As KeyEventArgs) Handles txtJsNDecimali.KeyUp
    If Val(txtJsNDecimali.Text) > 3.0 Then
      txtJsNDecimali.Text = "3"
      txtJsNDecimali.SelectAll()
    End If
    If Val(txtJsNDecimali.Text) = 0.0 Then
      txtJsNDecimali.Text = "2"
      txtJsNDecimali.SelectAll()
    End If
    If Not IsNothing(ListaPrezzi) Then
      ListaPrezzi.NDecimali = txtJsNDecimali.Text
      ListaPrezzi.setDecimalFormat()
    End If
  End Sub

  Private Sub chkAbilitaCreazioneChiaviUtente_CheckedChanged(sender As Object, e As EventArgs) Handles chkAbilitaCreazioneChiaviUtente.CheckedChanged
    cmbGruppoBattesimoChiavi.Enabled = chkAbilitaCreazioneChiaviUtente.Checked
  End Sub

  Private Sub chkEnableBTUser_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableBTUser.CheckedChanged
    cmbGruppoBT.Enabled = chkEnableBTUser.Checked
  End Sub

  Private Sub cmdModificaFasce_Click(sender As Object, e As EventArgs) Handles cmdModificaFasce.Click
    Dim frmPrezzi As New fascejs(Me, ListaPrezzi, cult)
    frmPrezzi.ShowDialog()
  End Sub

  ''' <summary>
  ''' A lone ",", or more than one comma ("1,2,3" splits into 3 parts), resets the box to "0".
  ''' </summary>
  Private Sub txtMaxValueTag_KeyUp(sender As Object, e As KeyEventArgs) Handles txtMaxValueTag.KeyUp
    If txtMaxValueTag.Text = "," Or txtMaxValueTag.Text.Split(",").Length > 2 Then
      txtMaxValueTag.Text = "0"
      txtMaxValueTag.SelectAll()
    End If
  End Sub

  ''' <summary>
  ''' Opens the Server dialog modally, pre-filled with the logged user's credentials when a user id
  ''' is present, and passes this control as the action target.
  ''' </summary>
  Private Sub cmdAccediJs_Click(sender As Object, e As EventArgs) Handles cmdAccediJs.Click
    Dim frmServer As New Server(True)
    frmServer.culture = culture
    If Not IsNothing(UtenteJsLogged) AndAlso Not IsNothing(UtenteJsLogged.UtenteLoggato) AndAlso
        Not IsNothing(UtenteJsLogged.UtenteLoggato.IdUtente) Then
      frmServer.username = UtenteJsLogged.UtenteLoggato.UserName
      frmServer.password = UtenteJsLogged.UtenteLoggato.password
    End If
    frmServer.ActionFor = Me
    frmServer.ActionForName = "Js"
    frmServer.ShowDialog()
  End Sub

  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

  End Sub

  ''' <summary>
  ''' Disabled on entry so ticks do not overlap while connect is pending; the connection callbacks
  ''' decide whether it is enabled again.
  ''' </summary>
  Private Sub TimerConnessione_elapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
    TimerConnessione.Enabled = False


    If IsNothing(JsHidUSBDevice) Then
      JsHidUSBDevice = New UsbIoInterface2.JsHidConnection64
    End If
    If Not JsHidUSBDevice.isConnected Then
      ' Vid and Pid are hex strings turned into integers through the "&H" literal prefix, for
      ' example "1A" becomes 26.
      JsHidUSBDevice.connect(CInt("&H" + Vid), CInt("&H" + Pid), AddressOf connectionElapsed, AddressOf connectionFailed, AddressOf unsolicitedMessageReceived, AddressOf deviceDisconnected)
    End If
  End Sub

  ''' <summary>
  ''' Write failure: drops every pending frame, ends progress and shows an error, so a failed batch
  ''' is not resumed.
  ''' </summary>
  Private Sub writeCommandError(ar As IAsyncResult)
    CodaComandiUSB.Clear()
    InTrasmissioneDati(False)
    MessageBox.Show(cult.GetString("ErroreTrasferimentoDati"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  ''' <summary>
  ''' Each line is added to DebugText with a leading CRLF, written to the console, and shown in
  ''' MyJsDebug on that control's own thread when it exists.
  ''' </summary>
  Private Sub ConsoleOut(testo As String)
    DebugText &= vbCrLf & testo
    Console.WriteLine(testo)
    If Not IsNothing(MyJsDebug) Then
      If MyJsDebug.InvokeRequired Then
        MyJsDebug.Invoke(New EseguiAsincrono(Sub()
                                               MyJsDebug.AddText(testo)
                                             End Sub))
      Else
        MyJsDebug.AddText(testo)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Only re-arms sending; the queue head is removed later, by VerificaMessaggiInCoda.
  ''' </summary>
  Private Sub writeCommandElapsed(ar As IAsyncResult)
    WriteCompleted = True
  End Sub

  ''' <summary>
  ''' Removes the frame just handled, then either sends the next one or ends the batch; the Count
  ''' guard covers a queue already cleared by an error or a disconnect.
  ''' </summary>
  Private Sub VerificaMessaggiInCoda()
    If CodaComandiUSB.Count > 0 Then
      CodaComandiUSB.Dequeue()
    End If
    If CodaComandiUSB.Count > 0 Then
      InTrasmissioneDati(True)
      ' Annulla may have emptied the queue before the progress was updated on the UI thread.
      If CodaComandiUSB.Count = 0 Then InTrasmissioneDati(False)
      ScodaMessaggi()
    Else
      ' While WaitingForAsyncData is set, the progress panel stays up after the last frame so more
      ' device data can arrive.
      If Not WaitingForAsyncData Then
        InTrasmissioneDati(False)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sends the queue head only when no write is outstanding; otherwise it does nothing, and the
  ''' frame goes out on a later ScodaMessaggi call.
  ''' </summary>
  Private Sub InviaProssimoComandosuUSB(isRetry As Boolean)
    Dim DataOut As Byte()
    Dim cmdType As String = ""
    If WriteCompleted Then
      WriteCompleted = False
      If isRetry Then
        ConsoleOut("RETRY ****************** ************************* *************************** ****************************** ***************************")
      End If
      ' Peek, not Dequeue: the frame stays at the head, so a retry resends the same bytes until
      ' VerificaMessaggiInCoda removes it.
      DataOut = CodaComandiUSB.Peek

      Select Case DataOut(JsEnum.HeaderDataPositionIndex.Code)
        Case JsEnum.ElencoComandiUsb.Configurazione
          cmdType = "[CONFIGURAZIONE".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.PriceList
          cmdType = "[FASCE PREZZI".PadRight(20) & "]"
        Case CommandType.jsFasceTime
          cmdType = "[RICEZ. FASCE".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.GetInfo
          cmdType = "[GET INFO".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.FwUpdate
          cmdType = "[FW UPDATE".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.CambiaGestore
          cmdType = "[CAMBIO GESTORE".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.InfoGestore
          cmdType = "[INFO GESTORE".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.ConfigEnd
          cmdType = "[CONFIG END".PadRight(20) & "]"
        Case JsEnum.ElencoComandiUsb.Audit
        Case JsEnum.ElencoComandiUsb.Reset
      End Select
      ' The sub-command byte is matched against values from two enums, so one byte labels either a
      ' read or a write.
      Select Case DataOut(JsEnum.HeaderDataPositionIndex.SubCommand)
        Case JsEnum.ListaComandiVersioneEnum.COMANDO_VERSIONE_1, JsEnum.ListaComandiConfigEnum.READ
          cmdType &= "[LEGGI".PadRight(8) & "]"
        Case JsEnum.ListaComandiVersioneEnum.COMANDO_VERSIONE_2, JsEnum.ListaComandiConfigEnum.WRITE
          cmdType &= "[SCRIVI".PadRight(8) & "]"
      End Select
      ' Each tag is padded to a fixed width (20 characters plus "]") so log lines line up.
      ConsoleOut(cmdType & "--> : Len=" & DataOut.Length & " msg=" & utility.ConvertToPrintableHex(DataOut, 0, DataOut.Length, False))
      JsHidUSBDevice.sendCommand(CodaComandiUSB.Peek, writeCommandElapsedCallBack, writeCommandErrorCallBack)
    End If
  End Sub

  ''' <summary>
  ''' Entry point for sending: needs a non-empty queue and a connected device, then defers to the
  ''' WriteCompleted check.
  ''' </summary>
  Private Sub ScodaMessaggi(Optional isRetry As Boolean = False)
    If CodaComandiUSB.Count > 0 Then
      If Not IsNothing(JsHidUSBDevice) Then
        If JsHidUSBDevice.isConnected Then
          InviaProssimoComandosuUSB(isRetry)
        End If
      End If
    End If
  End Sub


  ''' <summary>
  ''' Incoming-data callback: skips a null or empty payload, logs the command and result bytes of
  ''' the header, then passes the frame to ElaboraMessaggio.
  ''' </summary>
  Private Sub unsolicitedMessageReceived(ar As IAsyncResult)

    If Not (IsNothing(ar.AsyncState) OrElse ((TypeOf ar.AsyncState Is Byte()) AndAlso DirectCast(ar.AsyncState, Byte()).Length = 0)) Then
      Dim DataIn As Byte() = DirectCast(ar.AsyncState, Byte())
      Dim cmdType As String = ""
      Dim errorMessage As String = ""
      Select Case DataIn(JsEnum.HeaderDataPositionIndex.Code)
        Case CommandType.jsConfig
          cmdType = "[CONFIGURAZIONE".PadRight(20) & "]"
        Case CommandType.jsFasce
          cmdType = "[FASCE PREZZI".PadRight(20) & "]"
        Case CommandType.jsFasceTime
          cmdType = "[RICEZ. FASCE".PadRight(20) & "]"
        Case CommandType.jsGetInfo
          cmdType = "[GET INFO".PadRight(20) & "]"
        Case CommandType.jsFwUpdate
          cmdType = "[FW UPDATE".PadRight(20) & "]"
        Case CommandType.jsCambioGestore
          cmdType = "[CAMBIO GESTORE".PadRight(20) & "]"
        Case CommandType.jsWait
          cmdType = "[WAIT".PadRight(20) & "]"
        Case CommandType.jsInfoGestore
          cmdType = "[INFO GESTORE".PadRight(20) & "]"
        Case CommandType.jsConfigEnd
          cmdType = "[CONFIG END".PadRight(20) & "]"
      End Select

      Select Case DataIn(JsEnum.HeaderDataPositionIndex.SubCommand)
        Case ResultType.rsKoGestore
          cmdType &= "[GESTORE ERRATO".PadRight(20) & "]"
        Case ResultType.rsOk
          cmdType &= "[OK".PadRight(20) & "]"
        Case ResultType.rsKO
          cmdType &= "[FAILED".PadRight(20) & "]"
        Case ResultType.rsKoPeriferica
          cmdType &= "[PERIF. ERRATA".PadRight(20) & "]"
        Case ResultType.rsChecksum
          ' Only for a checksum result are the 2 bytes at the CheckSum position written in hex
          ' into the log tag.
          errorMessage = utility.ConvertToPrintableHex(DataIn, JsEnum.HeaderDataPositionIndex.CheckSum, 2, False)
          cmdType &= "[CHKSM ERRATO (" & errorMessage & ")".PadRight(20) & "]"
        Case ResultType.rsUnknownInterface
        Case ResultType.rsWaitingData
      End Select

      ConsoleOut(cmdType & "<-- : Len=" & DataIn.Length & " msg=" & utility.ConvertToPrintableHex(DataIn, 0, DataIn.Length, False))
      ' Called only after logging, and only for a non-empty payload.
      ElaboraMessaggio(DataIn)
    End If
  End Sub


End Class
