' Partial control code that builds the fixed 32-byte command packets sent to the device over USB
' and shows the device's replies in the configuration form. GetPacket turns the form fields, or
' the values held in MyCydetro, into one packet per parameter number. StampaRisposta copies
' MyCydetro back into the controls for the same numbering. The send path is InviaComandoCydetro,
' which blocks in WaitSentCompleted until IsSentCompleted is set, and waitResponse, which spins
' until WaitingResponse clears. TimerWait_Tick ends both waits on timeout and sets AbortOperation.
' AbilitaProgressBar, AbilitaPannello and InizializzaProgressBar marshal onto the UI thread with
' Invoke, so worker threads may call them.
Imports DorveNia.Modello
Imports UsbIoInterface2
Imports XMLUtil
Imports SvWFControls.Configurazione
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO.Path
Imports SvLibNet
Imports dorveNia.LibToken

Partial Public Class Cydetro
    Inherits UserControl


    ''' <summary>
    ''' Switches the profile area into name-entry mode: the name box and its confirm and cancel
    ''' buttons appear, and the other profile commands are disabled.
    ''' </summary>
    Private Sub cmdAggiungi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAggiungi.Click
        AbilitaComandiProfilo(False)
    End Sub

    ''' <summary>
    ''' Status True is normal mode and False is name-entry mode, so the entry controls' visibility
    ''' is always the inverse of the command buttons' enabled state.
    ''' </summary>
    Public Sub AbilitaComandiProfilo(ByVal Status As Boolean)
        lblDescrizioneProfilo.Visible = Not Status
        txtNomeProfilo.Visible = Not Status
        btnConfermaProfilo.Visible = Not Status
        btnAnnullaProfilo.Visible = Not Status

        cmdOpen.Enabled = (Status)
        cmdAggiungi.Enabled = Status
        ' Delete and export act on the current profile, so they stay disabled while IdProfilo is
        ' empty, whatever Status is.
        If IdProfilo = "" Then
            cmdElimina.Enabled = False
            cmdExport.Enabled = False
        Else
            cmdElimina.Enabled = Status
            cmdExport.Enabled = Status
        End If

        ' In entry mode the current name text is selected and focused, so typing replaces it.
        If Not Status Then
            txtNomeProfilo.SelectAll()
            txtNomeProfilo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The profile file is looked up in the application startup folder as the trimmed label text
    ''' plus ".svdf". The tree is reloaded after a confirmed deletion even if the delete fails.
    ''' </summary>
    Private Sub cmdElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
        If MessageBox.Show(cult.GetString("conferma_elimin_conf"), cult.GetString("Attenzione"), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

            Try
                ' Any exception from the delete is caught here, so a missing or locked file does
                ' not stop the tree refresh.
                System.IO.File.Delete(Application.StartupPath + "\" + lblProfilo.Text.Trim + ".svdf")
            Catch ex As Exception
            End Try
            padre.CaricaTreeView()
        End If
    End Sub

    'Crea il pacchetto da inviare al Widù relativo ai dati inseriti, o il messaggio di richiesta lettura parametri
    Public Function GetPacket(ByVal PacketNumber As Integer, Optional ByVal Scrittura As Boolean = False, Optional ByVal Gestore As Integer = -1, Optional ByVal VersioneToUpload As String = "") As Byte()
        ' Packet is 32 zeroed bytes. Any byte this method does not write stays 0, including data
        ' bytes of packets whose case writes nothing in the current mode.
        Dim Packet(31) As Byte
        Dim ServerCategory As Boolean = rdoServer.Checked
        Dim gest As Integer
        Dim StringToByte As String


        ' Every packet starts with 0xFA at StartByte_position.
        Packet(StartByte_position) = &HFA

        ' Packet 10 always uses command 0xC9. Every other number uses 0xC4 when Scrittura is True
        ' and 0xC5 when reading; packet 11 may later overwrite this with 0xCA.
        If PacketNumber = 10 Then
            Packet(CMDCode_position) = &HC9
        Else
            Packet(CMDCode_position) = IIf(Scrittura, &HC4, &HC5)
        End If

        ' The packet number goes into two bytes, high byte first. For PacketNumber 9, BitConverter
        ' gives {9,0,0,0} on a little-endian machine, so the bytes written are 0x00 then 0x09;
        ' numbers above 65535 lose their upper bytes.
        Dim cal() As Byte = BitConverter.GetBytes(PacketNumber)
        Packet(PacketNumber_position) = cal(1)
        Packet(PacketNumber_position + 1) = cal(0)

        ' A Gestore of -1 is the "not given" sentinel and selects MyCydetro.CodiceGestore instead.
        If Gestore <> -1 Then
            gest = Gestore
        Else
            gest = MyCydetro.CodiceGestore
        End If

        ' The four bytes of the code are stored reversed, most significant first. For 0x01020304
        ' the bytes at CodGest_position..+3 become 01 02 03 04.
        Dim byt() As Byte = BitConverter.GetBytes(gest)
        For i As Integer = 0 To 3
            Packet(CodGest_position + 3 - i) = byt(i)
            ' Packet 9 also carries the same code big-endian at DataStart+3..+6, between the three
            ' device-code bytes and the configuration byte.
            If PacketNumber = 9 Then
                Packet(DataStart_position + 3 + 3 - i) = byt(i)
            End If
        Next

        ' Cases 0 to 8 each write an ASCII number from DataStart onward, with its length at
        ' DataStart+19. Case 9 writes the configuration block, case 10 is header only, and case 11
        ' carries a firmware version.
        Select Case PacketNumber
            Case 0
                'Prefisso e numero azzeramento
                If ServerCategory Then
                    ' In server mode a model whose first character is "1" gets the number without
                    ' its prefix. Any other model, or an empty one, gets prefix plus number; the
                    ' same rule repeats in cases 1 to 5, 7 and 8.
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroAzzera.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoAzzera.Trim + MyCydetro.NumeroAzzera.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoAzzera.Trim + MyCydetro.NumeroAzzera.Trim
                    End If
                Else
                    ' In client mode the number comes from the form only when deconto is enabled;
                    ' otherwise the length byte is 0 and the data stays zero.
                    If chkAbilitaDeconto.Checked Then
                        StringToByte = cmbPrefissoAzzeramento.SelectedItem.value & txtNumAzzeramento.Text.Trim
                    Else
                        StringToByte = ""
                    End If
                End If

                ' The length goes at the fixed offset 19, apart from the characters that start at
                ' DataStart+0.
                Packet(DataStart_position + 19) = StringToByte.Length

                ' Each character is converted with AscW and then CByte, so a character above code
                ' 255 raises OverflowException instead of being truncated.
                For i As Integer = 0 To StringToByte.Length - 1
                    Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                Next

            Case 1
                'Prefisso e numero ricarica
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroRicarica.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoRicarica.Trim + MyCydetro.NumeroRicarica.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoRicarica.Trim + MyCydetro.NumeroRicarica.Trim
                    End If
                Else
                    If chkAbilitaDeconto.Checked Then
                        StringToByte = cmbPrefissoRicarica.SelectedItem.value & txtNumRicarica.Text.Trim

                    Else
                        StringToByte = ""
                    End If
                End If

                Packet(DataStart_position + 19) = StringToByte.Length

                For i As Integer = 0 To StringToByte.Length - 1
                    Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                Next
            ' Cases 2 to 5 and 8 fill data only in server mode. In client mode they produce a
            ' header-only packet with a zero length byte.
            Case 2
                'Prefisso e numero Ricarica5
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroRicarica5_Server.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoRicarica5_Server.Trim + MyCydetro.NumeroRicarica5_Server.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoRicarica5_Server.Trim + MyCydetro.NumeroRicarica5_Server.Trim
                    End If

                    Packet(DataStart_position + 19) = StringToByte.Length

                    For i As Integer = 0 To StringToByte.Length - 1
                        Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                    Next
                End If
            Case 3
                'Prefisso e numero Ricarica10 
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroRicarica10_Server.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoRicarica10_Server.Trim + MyCydetro.NumeroRicarica10_Server.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoRicarica10_Server.Trim + MyCydetro.NumeroRicarica10_Server.Trim
                    End If
                    Packet(DataStart_position + 19) = StringToByte.Length

                    For i As Integer = 0 To StringToByte.Length - 1
                        Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                    Next
                End If
            Case 4
                'Prefisso e numero Ricarica50
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroRicarica50_Server.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoRicarica50_Server.Trim + MyCydetro.NumeroRicarica50_Server.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoRicarica50_Server.Trim + MyCydetro.NumeroRicarica50_Server.Trim
                    End If

                    Packet(DataStart_position + 19) = StringToByte.Length

                    For i As Integer = 0 To StringToByte.Length - 1
                        Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                    Next
                End If
            Case 5
                'Prefisso e numero Ricarica100
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroRicarica100_Server.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoRicarica100_Server.Trim + MyCydetro.NumeroRicarica100_Server.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoRicarica100_Server.Trim + MyCydetro.NumeroRicarica100_Server.Trim
                    End If

                    Packet(DataStart_position + 19) = StringToByte.Length

                    For i As Integer = 0 To StringToByte.Length - 1
                        Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                    Next
                End If
            ' Sottoscorta: client mode uses the form only when deconto is enabled. Server mode
            ' sends the stored prefix and number, untrimmed, only when ConSIMIntegrata is true.
            Case 6
                'Prefisso e numero sottoscorta
                If Not ServerCategory Then
                    If chkAbilitaDeconto.Checked Then
                        StringToByte = cmbPrefissoSottoscorta.SelectedItem.value & txtNumSottoscorta.Text.Trim
                    Else
                        StringToByte = ""
                    End If
                Else
                    If MyCydetro.ConSIMIntegrata Then
                        StringToByte = MyCydetro.PrefissoSottoscorta + MyCydetro.NumeroSottoscorta
                    Else
                        StringToByte = ""
                    End If
                End If

                Packet(DataStart_position + 19) = StringToByte.Length

                For i As Integer = 0 To StringToByte.Length - 1
                    Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                Next
            ' Statistics in client mode do not depend on deconto. The prefix is added only when a
            ' combo item is selected, otherwise the number is sent alone.
            Case 7
                'Prefisso e numero statistiche
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroStat.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoStat.Trim + MyCydetro.NumeroStat.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoStat.Trim + MyCydetro.NumeroStat.Trim
                    End If
                Else
                    If Not IsNothing(cmbPrefissoStatistiche.SelectedItem) Then
                        StringToByte = cmbPrefissoStatistiche.SelectedItem.value & txtNumStatistiche.Text.Trim
                    Else
                        StringToByte = txtNumStatistiche.Text.Trim
                    End If
                End If

                Packet(DataStart_position + 19) = StringToByte.Length

                For i As Integer = 0 To StringToByte.Length - 1
                    Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                Next
            Case 8
                'Prefisso e numero ACK
                If ServerCategory Then
                    If MyCydetro.Modello.Length > 0 Then
                        If MyCydetro.Modello.Substring(0, 1) = "1" Then
                            StringToByte = MyCydetro.NumeroAck.Trim
                        Else
                            StringToByte = MyCydetro.PrefissoAck.Trim + MyCydetro.NumeroAck.Trim
                        End If
                    Else
                        StringToByte = MyCydetro.PrefissoAck.Trim + MyCydetro.NumeroAck.Trim
                    End If

                    Packet(DataStart_position + 19) = StringToByte.Length

                    For i As Integer = 0 To StringToByte.Length - 1
                        Packet(i + DataStart_position) = CByte(AscW(StringToByte.ToCharArray(i, 1)(0)))
                    Next
                End If

            Case 9
                ' Offsets inside the data area of packet 9: 0..2 device code, 3..6 manager code
                ' from above, 7 configuration bits, 9 antibump, 10 recharge value, 11 sottoscorta
                ' value, 12 CUT value, 13 onward serial. Offset 8 is never written.
                Dim StartPosition As Integer = 0
                Dim BitConfig_Position As Integer = 7
                Dim AntibumpPosition As Integer = 9
                Dim ValRicPosition As Integer = 10
                Dim ValSottoscPositio As Integer = 11
                Dim CUTValuePosition As Integer = 12
                Dim SerialeStartPos As Integer = 13
                Dim BitConfig As Byte
                Dim CodDev As Integer

                Try
                    ' Val turns the text into a Double that CInt rounds; a value out of Integer
                    ' range is caught and becomes 0, and non-numeric text already gives 0.
                    CodDev = CInt(Val(txtCodiceMacchina.Text.Trim))
                Catch ex As Exception
                    CodDev = 0
                End Try
                Dim barr() As Byte = BitConverter.GetBytes(CodDev)

                ' Only the low three bytes of CodDev are sent, high byte first, so 70000
                ' (0x011170) is written as 01 11 70 and any fourth byte is dropped.
                For i = 0 To 2
                    If Not IsNothing(barr(i)) Then
                        Packet(DataStart_position + StartPosition + 2 - i) = barr(i)
                    Else
                        Packet(DataStart_position + StartPosition + 2 - i) = 0
                    End If
                Next


                ' BitConfig is a local Byte, so it starts at 0 on every call before the bits are
                ' set. Besides building the packet, this line also stores the deconto choice into
                ' MyCydetro.
                utility.SetBit(BitConfig, 0, chkAbilitaDeconto.Checked)
                MyCydetro.EnableDeconto = chkAbilitaDeconto.Checked

                utility.SetBit(BitConfig, 1, ServerCategory)

                ' Server mode always sets the statistics bit, whatever the check box says.
                If ServerCategory Then
                    utility.SetBit(BitConfig, 2, True)
                Else
                    utility.SetBit(BitConfig, 2, chkAbilitaStatistiche.Checked)
                End If

                ' Bit 3 marks sottoscorta as active whenever its value is non-zero; StampaRisposta
                ' case 9 shows 0 when the device reports it disabled, keeping the two sides
                ' consistent. Bits 4 to 6 are always sent cleared.
                utility.SetBit(BitConfig, 3, CBool(IIf(numValoreSottoscorta.Value = 0, False, True)))
                utility.SetBit(BitConfig, 4, False)
                utility.SetBit(BitConfig, 5, False)
                utility.SetBit(BitConfig, 6, False)
                utility.SetBit(BitConfig, 7, chkCUT.Checked)


                Packet(DataStart_position + BitConfig_Position) = BitConfig 'Configurazione

                Packet(DataStart_position + AntibumpPosition) = Convert.ToByte(numAntibump.Value)

                ' Server mode always sends a recharge value of 1, matching the value
                ' AbilitaPannello puts in the form for that mode.
                If ServerCategory Then
                    Packet(DataStart_position + ValRicPosition) = 1
                Else
                    Packet(DataStart_position + ValRicPosition) = Convert.ToInt32(numValoreRicarica.Value)
                End If

                Packet(DataStart_position + ValSottoscPositio) = Convert.ToByte(numValoreSottoscorta.Value)

                Packet(DataStart_position + CUTValuePosition) = Convert.ToByte(valCUT.Value)


                ' The serial is only sent on writes and when Seriale compares greater than zero.
                ' Then exactly DR_SerialNumberLen characters are copied from DataStart+13, so
                ' Seriale must have at least that many.
                If Scrittura AndAlso MyCydetro.Seriale > 0 Then
                    For j As Integer = 0 To DR_SerialNumberLen - 1
                        Packet(DataStart_position + SerialeStartPos + j) = CByte(AscW(CStr(MyCydetro.Seriale.ToCharArray(j, 1)(0))))
                    Next
                End If

            ' Packet 10 carries no data; its header with command 0xC9 is the whole request.
            Case 10

            ' With a version string the command becomes 0xCA and its first eight characters are
            ' copied, so the string needs at least eight. With an empty string the packet keeps
            ' 0xC4 or 0xC5 and an empty data area.
            Case 11
                If VersioneToUpload.Length > 0 Then
                    Packet(CMDCode_position) = &HCA 'invio firmware
                    For i As Integer = 0 To 7
                        Packet(i + DataStart_position) = CByte(AscW(VersioneToUpload.ToCharArray(i, 1)(0)))
                    Next
                End If
        End Select

        ' The array is returned as built; a new one is allocated on every call.
        GetPacket = Packet

    End Function

    '**********************************************
    '***
    '*** Routine Pannello di programmazione
    '***
    '**********************************************
    Public Sub AbilitaProgressBar(ByVal Abilita As Boolean, ByVal Testo As String)
        ' Invoke is synchronous, so a caller on another thread waits until the UI has been
        ' updated.
        If Me.InvokeRequired Then
            Me.Invoke(New AbilitaProgressBarDelegate(AddressOf AbilitaProgressBar), Abilita, Testo)
        Else
            Me.SuspendLayout()
            pnlAlertProgramming.Visible = Abilita
            lblInProgrammazione.Text = Testo
            ' The settings panel is enabled only when a device is present and connected and the
            ' progress panel is being hidden; otherwise it is disabled.
            If Not IsNothing(USBDevice) Then
                If USBDevice.isConnected Then
                    AbilitaPannello(Not (Abilita))
                Else
                    AbilitaPannello(False)
                End If
            Else
                AbilitaPannello(False)
            End If
            Me.ResumeLayout()
        End If
    End Sub


    ''' <summary>
    ''' Called from any thread; the bar is switched to Blocks style with its value reset to 0 before
    ''' a new range is used.
    ''' </summary>
    Public Sub InizializzaProgressBar(MinValue As Integer, MaxValue As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New InizializzaProgressBarDelegate(AddressOf InizializzaProgressBar), MinValue, MaxValue)
        Else
            pgbInprogrammazione.SuspendLayout()
            pgbInprogrammazione.Style = ProgressBarStyle.Blocks
            pgbInprogrammazione.Minimum = MinValue
            pgbInprogrammazione.Maximum = MaxValue
            pgbInprogrammazione.Value = 0
            pgbInprogrammazione.ResumeLayout()
        End If
    End Sub

    '*******************************************************
    '***
    '*** Routin Varie
    '***
    '*******************************************************

    Private Sub AbilitaPannello(ByVal abilita As Boolean)
        ' Re-enters itself on the UI thread through Invoke when called from another thread.
        If Me.InvokeRequired Then
            Me.Invoke(New AbilitapannelloDelegate(AddressOf AbilitaPannello), abilita)
        Else

            grpConfigurazione.Enabled = abilita
            grpModalita.Enabled = abilita
            grpInfodevice.Enabled = abilita
            grpParametri.Enabled = abilita


            ' The deconto group follows abilita. Its number group shows only in client mode with
            ' deconto checked, since server mode takes those numbers from MyCydetro in GetPacket.
            If abilita Then
                grpDeconto.Enabled = True
                grpDeconto.Visible = True
                If rdoServer.Checked Then
                    grpNumeriDeconto.Enabled = False
                    grpNumeriDeconto.Visible = False
                Else

                    If chkAbilitaDeconto.Checked Then
                        grpNumeriDeconto.Enabled = True
                        grpNumeriDeconto.Visible = True
                    Else
                        grpNumeriDeconto.Enabled = False
                        grpNumeriDeconto.Visible = False
                    End If
                End If
            Else
                grpDeconto.Enabled = False
                grpDeconto.Visible = False
                grpNumeriDeconto.Enabled = False
                grpNumeriDeconto.Visible = False

            End If

            ' Statistics controls are hidden in server mode even when the panel is enabled,
            ' because GetPacket forces the statistics bit on there.
            If rdoServer.Checked = True Then
                grpStatistiche.Enabled = False
                grpStatistiche.Visible = False
            Else
                grpStatistiche.Enabled = abilita
                grpStatistiche.Visible = abilita
            End If

            btnLeggi.Enabled = abilita
            btnConferma.Enabled = abilita
            cmdResetGestore.Enabled = abilita
            cmdTestSIM.Enabled = abilita
            cmdHardReset.Enabled = abilita



            ' In server mode the client-only fields are reset every time this runs, enabled or
            ' not: numbers cleared, sottoscorta value 0 and recharge value 1.
            If rdoServer.Checked Then
                txtNumStatistiche.Text = ""
                txtNumRicarica.Text = ""
                txtNumSottoscorta.Text = ""
                txtNumAzzeramento.Text = ""
                numValoreSottoscorta.Value = 0
                numValoreRicarica.Value = 1
            End If
            ' cmdAccedi depends only on the mode, not on abilita, so it stays enabled in server
            ' mode while the rest of the panel is disabled.
            cmdAccedi.Enabled = rdoServer.Checked

            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' NumeroPacchetto uses the same numbering as GetPacket. Each case copies the matching
    ''' MyCydetro values into the controls after that packet's reply has been read.
    ''' </summary>
    Private Sub StampaRisposta(ByVal NumeroPacchetto As Integer)

        Select Case NumeroPacchetto

            ' The prefix combo is reloaded from the prefix dataset with the device prefix
            ' selected, and "-- Selezionare --" is its empty choice.
            Case 0
                'Prefisso e numero azzeramento
                utility.CaricaCombo(Me.cmbPrefissoAzzeramento, utility.GetDatasetPrefissi(""), MyCydetro.PrefissoAzzera, False, "-- Selezionare --", False)
                Me.txtNumAzzeramento.Text = MyCydetro.NumeroAzzera
            ' In server mode the client recharge fields are shown blank with value 1, the same
            ' defaults AbilitaPannello sets.
            Case 1
                'Prefisso e numero ricarica
                If Not MyCydetro.EnableServer Then
                    utility.CaricaCombo(Me.cmbPrefissoRicarica, utility.GetDatasetPrefissi(""), MyCydetro.PrefissoRicarica, False, "-- Selezionare --", False)
                    Me.txtNumRicarica.Text = MyCydetro.NumeroRicarica
                    Me.numValoreRicarica.Value = MyCydetro.ValoreRicarica
                Else
                    Me.txtNumRicarica.Text = ""
                    Me.numValoreRicarica.Value = 1
                End If

            ' Sottoscorta fields are filled from the device in both modes.
            Case 6
                'Valore e prefisso sottoscorta
                numValoreSottoscorta.Value = MyCydetro.ValoreSottoscorta
                utility.CaricaCombo(cmbPrefissoSottoscorta, utility.GetDatasetPrefissi(""), MyCydetro.PrefissoSottoscorta, False, "-- Selezionare --", False)
                txtNumSottoscorta.Text = MyCydetro.NumeroSottoscorta

            Case 7
                'Prefisso e numero statistiche
                If Not MyCydetro.EnableServer Then
                    chkAbilitaStatistiche.Checked = MyCydetro.EnableStat
                    utility.CaricaCombo(cmbPrefissoStatistiche, utility.GetDatasetPrefissi(""), MyCydetro.PrefissoStat, False, "-- Selezionare --", False)
                    txtNumStatistiche.Text = MyCydetro.NumeroStat
                Else
                    chkAbilitaStatistiche.Checked = False
                    txtNumStatistiche.Text = ""
                End If

            ' This case sets the mode radio buttons from EnableServer, so the mode shown always
            ' follows the last configuration read.
            Case 9
                'Codice Macchina, Configurazione, Valore Antibump
                txtCodiceMacchina.Text = CStr(MyCydetro.CodiceDevice)

                Me.numAntibump.Value = CDec(MyCydetro.DurataAntibump)
                Me.numValoreRicarica.Value = MyCydetro.ValoreRicarica

                chkAbilitaDeconto.Checked = MyCydetro.EnableDeconto
                If MyCydetro.EnableServer Then
                    rdoServer.Checked = True
                Else
                    rdoClient.Checked = True
                End If

                chkAbilitaStatistiche.Checked = MyCydetro.EnableStat

                lblSerial.Text = MyCydetro.Seriale


                ' A disabled sottoscorta shows 0, and a disabled CUT below also shows 0. GetPacket
                ' then sends bit 3 cleared for a zero value.
                If MyCydetro.EnableSottoscorta Then
                    numValoreSottoscorta.Value = MyCydetro.ValoreSottoscorta
                Else
                    numValoreSottoscorta.Value = 0
                End If

                chkCUT.Checked = MyCydetro.EnableCUT
                If MyCydetro.EnableCUT Then
                    valCUT.Value = MyCydetro.DurataCUT
                Else
                    valCUT.Value = 0
                End If

            ' Device info: firmware, counters and a model label built from the first two
            ' characters of Modello.
            Case 10
                lblFW.Text = MyCydetro.VersioneFW
                lbldeconto.Text = MyCydetro.Deconto
                Me.lblErogazioni.Text = MyCydetro.Erogazioni
                Me.lblAzzeramenti.Text = MyCydetro.Azzeramenti
                Dim s As String = ""
                Dim curversion As Version
                ' An empty Modello shows only the base name. A non-empty one must have at least
                ' two characters for the Substring calls below.
                If (MyCydetro.Modello = "") Then
                    s = "Widù "
                Else
                    ' The second character picks the variant suffix; an unknown letter is shown as
                    ' itself.
                    Select Case MyCydetro.Modello.Substring(1, 1)
                        Case "A"
                            s = "Widù "
                        Case "B"
                            s = "Widù X2 "
                        Case "C"
                            s = "Widù XL "
                        Case "D"
                            s = "Widù M "
                        Case Else
                            s = "Widù " & MyCydetro.Modello.Substring(1, 1) & " "
                    End Select

                    ' The first character adds the region. For Modello "1C" the label gets the
                    ' "XL" suffix and then "IT", and is shown upper-cased.
                    Select Case MyCydetro.Modello.Substring(0, 1)
                        Case "0"
                            s = s & "EU "
                        Case "1"
                            s = s & "IT "
                        Case "A"
                            s = s & "RTU "
                        Case Else
                            s = s & MyCydetro.Modello.Substring(0, 1)
                    End Select
                End If
                lblModello.Text = UCase(s)
                ' An unparseable firmware string is treated as 0.0.0, which hides the update
                ' button below unless the minimum is also 0.0.0.
                Try
                    curversion = New Version(MyCydetro.VersioneFW)
                Catch ex As Exception
                    curversion = New Version(0, 0, 0)
                End Try
                ' The update button needs at least MinimumVersionFwUpdate. The client choice is
                ' offered only below MinimumNoAutonomoVersion, and that check runs only while the
                ' device is connected.
                cmdAggiornaFW.Visible = (curversion >= Declaration.MinimumVersionFwUpdate)
                If USBDevice.isConnected Then
                    rdoClient.Visible = (curversion < Declaration.MinimumNoAutonomoVersion)
                End If
                ControllaVersioneFW()
            ' These packets have nothing to show in the form.
            Case 2
            Case 3
            Case 4
            Case 5
            Case 8

        End Select

    End Sub

    ''' <summary>
    ''' The progress panel is always closed first; the message box appears only when ShowResult is
    ''' set.
    ''' </summary>
    Public Sub Errore()
        AbilitaProgressBar(False, "")

        If ShowResult Then
            ' Known codes map to their own text; any other ErrorReason is shown with its numeric
            ' value appended.
            Select Case ErrorReason
                Case DR_CodiceGestoreErrato
                    MessageBox.Show(cult.GetString("gestore_errato"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case DR_ComandoNonRiconosciuto
                    MessageBox.Show(cult.GetString("comando_sconosciuto"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case DR_TrasmissionError
                    MessageBox.Show(cult.GetString("errore_trasmissione") + Environment.NewLine + cult.GetString("Riprovare"), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case Else
                    MessageBox.Show(cult.GetString("errore_comunicazione_d") & CStr(ErrorReason), cult.GetString("Errore"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The progress panel is always closed, and the confirmation appears only when ShowResult is
    ''' set.
    ''' </summary>
    Public Sub OperazioneOK(Optional ByVal scrittura As Boolean = False, Optional ByVal HardReset As Boolean = False, Optional ByVal FWUpdate As Boolean = False)

        AbilitaProgressBar(False, "")

        Dim messaggio As String = ""

        If ShowResult Then
            Try
                ' HardReset is checked first, so if both flags are set the reset text is shown.
                ' Both texts ask the user to wait for a restart without unplugging USB.
                If HardReset Then
                    messaggio = cult.GetString("operazione_ok") & vbCrLf & cult.GetString("attendere_riavvio") & "!" & vbCrLf & cult.GetString("non_disconnettere_usb")
                Else
                    If FWUpdate Then
                        messaggio = cult.GetString("operazione_ok") & vbCrLf & cult.GetString("attendere_riavvio") & ", " & cult.GetString("volere_minuto") & vbCrLf & cult.GetString("non_disconnettere_usb")
                    Else
                        messaggio = cult.GetString("operazione_ok")
                    End If
                End If
                MessageBox.Show(messaggio, cult.GetString("Informazione"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If

    End Sub

    '************************************************************************
    '***
    '*** Gestione dei comandi in ingresso/uscita dal Widù
    '***
    '************************************************************************

    Private Sub CommandTimer_Tick()

    End Sub

    ''' <summary>
    ''' Timeout handler: it stops the timer, resets TimerRetry and sets AbortOperation.
    ''' </summary>
    Private Sub TimerWait_Tick()
        TimerWait.Stop()
        TimerWait.Enabled = False
        TimerRetry = 0
        ' Setting IsSentCompleted and WaitingResponse here is what ends the loops in
        ' WaitSentCompleted and waitResponse when no answer arrives.
        AbortOperation = True

        If Not IsSentCompleted Then
            IsSentCompleted = True
        End If

        If WaitingResponse Then
            WaitingResponse = False
        End If

    End Sub

    ''' <summary>
    ''' Spins until IsSentCompleted becomes true; TimerWait_Tick sets it on timeout.
    ''' </summary>
    Private Sub WaitSentCompleted()
        Do While Not IsSentCompleted
        Loop
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke. TimerWait is started so its tick can clear
    ''' WaitingResponse, then the loop lasts until that flag is false.
    ''' </summary>
    Private Sub waitResponse()
        If Me.InvokeRequired Then
            Me.Invoke(New WaitResponseDelegate(AddressOf waitResponse))
        Else
            Me.SuspendLayout()
            TimerWait.Enabled = True
            TimerWait.Start()
            Do While WaitingResponse
            Loop
            TimerWait.Enabled = False
            TimerWait.Stop()
            Me.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Sends one packet with CommandSentOK and CommandSentKO as completion callbacks, then waits
    ''' for the send to complete.
    ''' </summary>
    Private Sub InviaComandoCydetro(ByVal comando() As Byte, ByVal ComandoIdx As Integer)
        ' CommandTosend is set before sendCommand, so it already holds this command's index while
        ' the send is in progress.
        CommandTosend = ComandoIdx

        USBDevice.sendCommand(comando, AddressOf CommandSentOK, AddressOf CommandSentKO)
        ' The wait returns at once if IsSentCompleted is already true, so it must be false before
        ' this call for the wait to block.
        Me.WaitSentCompleted()


    End Sub

    ''' <summary>
    ''' Puts the form back to its defaults: server mode, antibump 3, deconto checked, recharge value
    ''' 1, sottoscorta 0, CUT off and device info labels showing "---".
    ''' </summary>
    Private Sub ClearSettings()
        rdoServer.Checked = True
        valCUT.Value = 0
        chkCUT.Checked = False
        txtCodiceMacchina.Text = ""
        numAntibump.Value = 3
        chkAbilitaStatistiche.Checked = False
        txtNumStatistiche.Text = ""
        grpInfodevice.Text = cult.GetString("grpInfodevice")
        lblFW.Text = "---"
        lblSerial.Text = "---"
        lbldeconto.Text = "---"
        lblAzzeramenti.Text = "---"
        lblErogazioni.Text = "---"
        chkAbilitaDeconto.Checked = True
        numValoreRicarica.Value = 1
        txtNumRicarica.Text = ""
        txtNumSottoscorta.Text = ""
        txtNumAzzeramento.Text = ""
        numValoreSottoscorta.Value = 0

    End Sub

End Class
