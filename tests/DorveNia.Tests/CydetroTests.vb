''' <summary>
''' The Cydetro panel's jobs, driven through its buttons and dialogs, against the Cydetro stand-in of
''' stubs/HIDLibrary (plugged with operator code 12345 from the state each test writes; Esegui
''' unplugs it after each test) and the SOAP stand-in FinestreUI starts.
''' </summary>
<Collection("UI")>
Public Class CydetroTests
    ''' <summary>
    ''' Private instance members, used to call OnLeave and unsolicitedMessageReceived by reflection.
    ''' </summary>
    Private Shared ReadOnly Privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly Testi As New ResourceManager("DorveNia.it-it", GetType(Main).Assembly) With {.IgnoreCase = True}
    ''' <summary>
    ''' The success text; several tests count how many times it was shown.
    ''' </summary>
    Private Shared ReadOnly Ok As String = Testi.GetString("operazione_ok")

    Private Shared Function FileStato() As String
        ' The device's state file sits in the folder of the Usb path; tests write it before
        ' plugging and read it after writes.
        Return Path.Combine(Path.GetDirectoryName(Usb), "dorvenia-cydetro.state")
    End Function

    Private Shared Function Stato(chiave As String) As String
        ' Single throws when the key is absent or repeated; the value is everything after "key="
        ' and may be empty, as numero1 is after the hard reset.
        Return File.ReadAllLines(FileStato()).Single(Function(r) r.StartsWith(chiave & "=")).Substring(chiave.Length + 1)
    End Function

    Private Shared Function Prefisso(cy As Cydetro, combo As String) As String
        ' The selected item's Value is read late-bound, e.g. "+39".
        Return CStr(C(Of ComboBox)(cy, combo).SelectedItem.Value)
    End Function

    Private Shared Sub Scegli(cy As Cydetro, combo As String, valore As String)
        ' Selects by index, the one TrovaIndiceCombo finds for the value.
        C(Of ComboBox)(cy, combo).SelectedIndex = utility.TrovaIndiceCombo(C(Of ComboBox)(cy, combo), valore)
    End Sub

    ''' <summary>True once the panel is connected and has shown a whole read of the device.</summary>
    Private Shared Function Letto(cy As Cydetro) As Boolean
        ' The serial 1971001 with no programming alert showing means the read has ended and been
        ' shown.
        Return cy.USBDevice IsNot Nothing AndAlso cy.USBDevice.isConnected() AndAlso C(Of Label)(cy, "lblSerial").Text = "1971001" AndAlso Not C(Of Panel)(cy, "pnlAlertProgramming").Visible
    End Function

    Private Shared Sub Rilegge(cy As Cydetro, Optional riattacca As Boolean = False)
        ' Clearing the serial first keeps Letto false until a new read fills it, so the wait below
        ' cannot pass on the old read.
        C(Of Label)(cy, "lblSerial").Text = ""
        If riattacca Then
            Dispositivo("unplug cydetro")
            ' Waits for the disconnect to be seen before plugging again, so the plug is a true
            ' replug.
            Attendi(Function() Not cy.USBDevice.isConnected())
            Dispositivo("plug cydetro")
        Else
            Clic(cy, "btnLeggi")
        End If
        Attendi(Function() Letto(cy))
    End Sub

    ''' <summary>A panel on a form, as Main builds it, reading the device plugged with stato.</summary>
    Private Shared Function Pannello(stato As String) As Cydetro
        File.WriteAllText(FileStato(), stato)
        ' Built as Main would build it: Vid 1971, Pid 04, a Main with the same code as padre,
        ' docked in its own form.
        Dim cy As New Cydetro(12345, "it-it") With {.Vid = "1971", .Pid = "04", .padre = New Main(12345, "it-it"), .Dock = DockStyle.Fill}
        Dim f As New Form With {.Width = 1300, .Height = 800}
        f.Controls.Add(cy)
        f.Show()
        ' The device is plugged only after DtsFileFw has its tables.
        Attendi(Function() cy.DtsFileFw.Tables.Count > 0)
        ' Plugging with 12345, the code the panel was built with, lets its read succeed.
        Dispositivo("plug cydetro 12345")
        Attendi(Function() Letto(cy))
        Return cy
    End Function

    ''' <summary>Main after logging in with 12345, on its root, where it looks for devices.</summary>
    Private Shared Function ApriMain() As Main
        Dim mn = FinestreUI.ApriMain("12345")
        C(Of TreeView)(mn, "trv").SelectedNode = C(Of TreeView)(mn, "trv").Nodes("Programmazione")
        Return mn
    End Function

    <Fact>
    Public Sub MainApreIlCydetroCollegatoInUnPannelloLocalizzatoCheLoLeggeAncheConLeggi()
        Esegui(
            Sub()
                ' Only macchina is set; the other values checked come from the device's defaults,
                ' e.g. firmware 09.01.00 and deconto 0.
                File.WriteAllText(FileStato(), "macchina=321")
                ' Nothing is configured on Risposte; its Testi must stay empty, so neither opening
                ' nor the second read shows a message.
                Using r As New Risposte()
                    Dim mn = ApriMain()
                    Dispositivo("plug cydetro 12345")
                    ' The plug alone selects the Cydetro node and makes its panel active.
                    Attendi(Function() C(Of TreeView)(mn, "trv").SelectedNode.Name = "Cydetro" AndAlso TypeOf mn.ActivePanel Is Cydetro)
                    Dim cy = CType(mn.ActivePanel, Cydetro)
                    Assert.Equal({"1971", "04"}, {cy.Vid, cy.Pid})
                    Attendi(Function() Letto(cy) AndAlso cy.DtsFileFw.Tables.Count > 0)
                    Assert.Equal({Testi.GetString("Leggi"), Testi.GetString("Programma"), Testi.GetString("grpInfodevice")}, {C(Of Button)(cy, "btnLeggi").Text, C(Of Button)(cy, "btnConferma").Text, C(Of GroupBox)(cy, "grpInfodevice").Text})
                    Dim prefissi As New Data.DataSet
                    prefissi.ReadXml(Path.Combine(Application.StartupPath, "prefissi.xml"))
                    ' The prefix combo lists the prefisso column of prefissi.xml in file order.
                    Assert.Equal(prefissi.Tables(0).Rows.Cast(Of Data.DataRow)().Select(Function(p) CStr(p("prefisso"))), C(Of ComboBox)(cy, "cmbPrefissoRicarica").Items.Cast(Of Object)().Select(Function(i) CStr(i.Value)))
                    Assert.Equal({"09.01.00", "WIDÙ EU", "0", "321"}, {C(Of Label)(cy, "lblFW").Text, C(Of Label)(cy, "lblModello").Text.Trim(), C(Of Label)(cy, "lbldeconto").Text, C(Of TextBox)(cy, "txtCodiceMacchina").Text})
                    Rilegge(cy)
                    Assert.Empty(r.Testi)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub InClientIlCodiceMacchinaVieneControllatoEQuelloScrittoSiRileggeUgualeDopoAverStaccatoIlCydetro()
        Esegui(
            Sub()
                Using r As New Risposte()
                    Dim cy = Pannello("versione=0A080500")
                    Dim codice = C(Of TextBox)(cy, "txtCodiceMacchina")
                    ' "12a" is not a number and 15000001 is above the limit; each must give the
                    ' limit_codice_macchina message once.
                    For Each errato In {"12a", "15000001"}
                        codice.Text = errato
                        ' OnLeave is protected, so it is invoked by reflection to run the check a
                        ' focus change would.
                        GetType(Control).GetMethod("OnLeave", Privato).Invoke(codice, {EventArgs.Empty})
                    Next
                    Assert.Equal({Testi.GetString("limit_codice_macchina"), Testi.GetString("limit_codice_macchina")}, r.Testi)
                    codice.Text = "4242"
                    ' Client is expected to be the starting mode.
                    Assert.True(C(Of RadioButton)(cy, "rdoClient").Checked)
                    C(Of CheckBox)(cy, "chkAbilitaDeconto").Checked = True
                    C(Of CheckBox)(cy, "chkAbilitaStatistiche").Checked = True
                    C(Of CheckBox)(cy, "chkCUT").Checked = True
                    For Each v In {("txtNumRicarica", "3331234567"), ("txtNumSottoscorta", "791112233"), ("txtNumAzzeramento", "3339876543"), ("txtNumStatistiche", "0212345678")}
                        C(Of TextBox)(cy, v.Item1).Text = v.Item2
                    Next
                    For Each v In {("numAntibump", 7), ("numValoreRicarica", 5), ("numValoreSottoscorta", 10), ("valCUT", 30)}
                        C(Of NumericUpDown)(cy, v.Item1).Value = v.Item2
                    Next
                    ' Only this prefix changes from the default +39; the state key numero6 then
                    ' holds prefix and number joined, +41 and 791112233.
                    Scegli(cy, "cmbPrefissoSottoscorta", "+41")
                    Clic(cy, "btnConferma")
                    Attendi(Function() r.Testi.Contains(Ok))
                    Assert.Equal("+41791112233", Stato("numero6"))

                    ' Fields are emptied so the values checked after the replug can only come from
                    ' the device.
                    For Each campo In {"txtCodiceMacchina", "txtNumRicarica", "txtNumSottoscorta", "txtNumAzzeramento", "txtNumStatistiche"}
                        C(Of TextBox)(cy, campo).Text = ""
                    Next
                    Rilegge(cy, riattacca:=True)
                    Assert.Equal({"4242", "3331234567", "791112233", "3339876543", "0212345678"}, {"txtCodiceMacchina", "txtNumRicarica", "txtNumSottoscorta", "txtNumAzzeramento", "txtNumStatistiche"}.Select(Function(n) C(Of TextBox)(cy, n).Text))
                    Assert.Equal({7D, 5D, 10D, 30D}, {"numAntibump", "numValoreRicarica", "numValoreSottoscorta", "valCUT"}.Select(Function(n) C(Of NumericUpDown)(cy, n).Value))
                    ' The other three prefixes come back as the default +39.
                    Assert.Equal({"+39", "+41", "+39", "+39"}, {"cmbPrefissoRicarica", "cmbPrefissoSottoscorta", "cmbPrefissoAzzeramento", "cmbPrefissoStatistiche"}.Select(Function(n) Prefisso(cy, n)))
                    Assert.True({"chkAbilitaDeconto", "chkAbilitaStatistiche", "chkCUT"}.All(Function(n) C(Of CheckBox)(cy, n).Checked))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub InServerDopoAccediScriveINumeriDelContoChiedeLaSimERegistraIlDispositivo()
        Esegui(
            Sub()
                Using r As New Risposte()
                    ' Each dialog is filled: the Server form logs in with these credentials, loads
                    ' the configuration and confirms; any other dialog gets the SIM number
                    ' 3351234567.
                    r.Dialogo = Sub(f)
                                    If TypeOf f Is Server Then
                                        C(Of TextBox)(f, "txtUsername").Text = "mrossi"
                                        C(Of TextBox)(f, "txtPassword").Text = "Caffe2024"
                                        Clic(f, "cmdCaricaConfigurazione")
                                        Clic(f, "cmbOK")
                                    Else
                                        C(Of TextBox)(f, "txttelefono").Text = "3351234567"
                                        Clic(f, "cmdConferma")
                                    End If
                                End Sub
                    Dim cy = Pannello("")
                    C(Of RadioButton)(cy, "rdoServer").Checked = True
                    Clic(cy, "cmdAccedi")
                    ' After Accedi the account's number 3201000010 is loaded.
                    Assert.Equal("3201000010", Main.utente.NumeroRicarica10_Server)
                    Clic(cy, "btnConferma")
                    Attendi(Function() r.Testi.Contains(Ok))
                    ' The account's numbers are written with the +39 prefix at these slots.
                    Assert.Equal({"+393201000000", "+393201000001", "+393201000010", "+393201000300"}, {Stato("numero0"), Stato("numero1"), Stato("numero3"), Stato("numero7")})
                    ' The bits worth 2 and 4 in flag0 must both be set (6 = 2 + 4); the other bits
                    ' are not checked.
                    Assert.Equal(6, CInt(Stato("flag0")) And 6)
                    ' The registration lands in Servizi.DataFile with the SIM number, the serial
                    ' and the user name.
                    Attendi(Function() File.Exists(Servizi.DataFile) AndAlso File.ReadAllText(Servizi.DataFile).Contains("<TelefonoSim>3351234567</TelefonoSim>"))
                    Assert.Contains("Seriale=""1971001"" utente=""mrossi""", File.ReadAllText(Servizi.DataFile))
                    ' With the service out of reach the write is refused, not made without the SIM check.
                    Dim servizio = Impostazioni()("DorveNia_widuserver_easy")
                    ' Port 9 on the loopback address is an endpoint that does not answer the SOAP
                    ' call; the Finally puts the setting back for later tests even when the wait
                    ' fails.
                    Impostazioni()("DorveNia_widuserver_easy") = "http://127.0.0.1:9/easy.asmx"
                    Try
                        Clic(cy, "btnConferma")
                        Attendi(Function() r.Testi.Contains(Testi.GetString("dispositivo_nonvalido")))
                    Finally
                        Impostazioni()("DorveNia_widuserver_easy") = servizio
                    End Try
                    ' One Ok in all proves the second write did not go through.
                    Assert.Single(r.Testi.Where(Function(t) t = Ok))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub IResetAzzeranoDecontoEContatoriERiportanoIlDispositivoAiValoriDiFabbrica()
        Esegui(
            Sub()
                Using r As New Risposte()
                    ' The state carries counters, antibump 7, flag0 1 and a top-up number with
                    ' +39.
                    Dim cy = Pannello(String.Join(vbLf, "deconto=40", "erogazioni=120", "azzeramenti=3", "antibump=7", "flag0=1", "numero1=+393331234567"))
                    Dim contatori = Function() {"lbldeconto", "lblErogazioni", "lblAzzeramenti"}.Select(Function(n) C(Of Label)(cy, n).Text).ToArray()
                    Assert.Equal({"40", "120", "3"}, contatori())
                    Clic(cy, "cmdAzzeraDeconto")
                    Attendi(Function() r.Testi.Contains(Ok))
                    Rilegge(cy)
                    ' Resetting the deconto zeroes it, leaves dispensings at 120 and raises the
                    ' resets count from 3 to 4.
                    Assert.Equal({"0", "120", "4"}, contatori())
                    Clic(cy, "cmdAzzeraContatori")
                    Attendi(Function() r.Testi.Where(Function(t) t = Ok).Count() = 2)
                    Rilegge(cy)
                    ' Resetting the counters zeroes all three but keeps the settings, antibump 7
                    ' and the number.
                    Assert.Equal({"0", "0", "0"}, contatori())
                    ' numero1 +393331234567 shows without its +39, which goes to the prefix combo.
                    Assert.Equal({"7", "3331234567"}, {C(Of NumericUpDown)(cy, "numAntibump").Value.ToString(), C(Of TextBox)(cy, "txtNumRicarica").Text})
                    Clic(cy, "cmdHardReset")
                    ' The hard reset gives four messages: two Ok, then one starting with
                    ' valori_fabbrica, then Ok followed by attendere_riavvio.
                    Attendi(Function() r.Testi.Count = 4)
                    Assert.Equal({Ok, Ok}, r.Testi.Take(2))
                    Assert.StartsWith(Testi.GetString("valori_fabbrica"), r.Testi(2))
                    Assert.StartsWith(Ok & vbCrLf & Testi.GetString("attendere_riavvio"), r.Testi(3))
                    Rilegge(cy)
                    ' Afterwards antibump is back at 3, numero1 is empty and deconto is off; the
                    ' count still at 4 shows the read added no message.
                    Assert.Equal({"3", ""}, {C(Of NumericUpDown)(cy, "numAntibump").Value.ToString(), Stato("numero1")})
                    Assert.False(C(Of CheckBox)(cy, "chkAbilitaDeconto").Checked)
                    Assert.Equal(4, r.Testi.Count)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CambiatoIlCodiceGestoreIlDispositivoRifiutaIlVecchioERispondeAlNuovo()
        Esegui(
            Sub()
                Using r As New Risposte()
                    ' The dialog is given the old code 12345 and the new code 777 twice.
                    r.Dialogo = Sub(f)
                                    C(Of TextBox)(f, "txtCodice").Text = "12345"
                                    C(Of TextBox)(f, "txtNuovo").Text = "777"
                                    C(Of TextBox)(f, "txtConferma").Text = "777"
                                    Clic(f, "cmdEsegui")
                                End Sub
                    File.WriteAllText(FileStato(), "macchina=4242" & vbLf & "antibump=6")
                    Dim mn = ApriMain()
                    Dispositivo("plug cydetro 12345")
                    Attendi(Function() TypeOf mn.ActivePanel Is Cydetro AndAlso Letto(CType(mn.ActivePanel, Cydetro)))
                    Dim cy = CType(mn.ActivePanel, Cydetro)
                    Clic(cy, "cmdResetGestore")
                    Attendi(Function() r.Testi.Contains(Ok))
                    ' Only the code changes; machine code and antibump keep their values.
                    Assert.Equal({"777", "4242", "6"}, {Stato("gestore"), Stato("macchina"), Stato("antibump")})
                    Clic(cy, "btnLeggi")
                    ' The panel still holds 12345, so a read now gets gestore_errato.
                    Attendi(Function() r.Testi.Contains(Testi.GetString("gestore_errato")))
                    ' Main closed and opened from Avvio with 777 hands that code to its panel at once,
                    ' which then reads the device still plugged, and again after a replug.
                    mn.Close()
                    ' Closing Main keeps the same instance, which ApriMain shows again with the
                    ' new code.
                    Assert.Same(mn, FinestreUI.ApriMain("777"))
                    ' The new code reaches the panel's MyCydetro at once, before any read.
                    Assert.Equal(777, cy.MyCydetro.CodiceGestore)
                    Attendi(Function() mn.ActivePanel Is cy)
                    Rilegge(cy)
                    Rilegge(cy, riattacca:=True)
                    Assert.Equal("4242", C(Of TextBox)(cy, "txtCodiceMacchina").Text)
                    ' Only the one gestore_errato from before the new login; both later reads
                    ' pass.
                    Assert.Single(r.Testi.Where(Function(t) t = Testi.GetString("gestore_errato")))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub IlFirmwareDalServerEDaFileSiFermaAllaDecifraturaConLaChiaveOscurata()
        ' 64 zero bytes named for version 09.02.00 in the firmware folder under Cartella; the
        ' offer below must name that version.
        Dim firmware = Path.Combine(Cartella, "firmware", "0A_FW090200.wfw")
        Directory.CreateDirectory(Path.GetDirectoryName(firmware))
        File.WriteAllBytes(firmware, New Byte(63) {})
        Dim wfw = Path.Combine(Path.GetDirectoryName(Usb), "aggiornamento.wfw")
        ' The same 64 zero bytes, for the file dialog to answer with through NomeFile.
        File.WriteAllBytes(wfw, New Byte(63) {})
        Try
            Esegui(
                Sub()
                    Using r As New Risposte With {.NomeFile = wfw}
                        ' After the read the server's newer version is offered; Yes fetches it and stops at the key.
                        Dim cy = Pannello("")
                        ' The offer must start with the diponibile_fw text and include ( 09.02.00
                        ' ).
                        Attendi(Function() r.Testi.Any(Function(t) t.StartsWith(Testi.GetString("diponibile_fw")) AndAlso t.Contains("( 09.02.00 )")))
                        Attendi(Function() Letto(cy) AndAlso C(Of Button)(cy, "cmdAggiornaFW").Visible AndAlso C(Of Button)(cy, "cmdAggiornaFW").Enabled)
                        Clic(cy, "cmdAggiornaFW")
                        ' The fetch stops with fwfile_notvalid, and no Ok is shown.
                        Attendi(Function() r.Testi.Contains(Testi.GetString("fwfile_notvalid")))
                        Assert.DoesNotContain(Ok, r.Testi)
                    End Using
                End Sub)
        Finally
            ' Removed in Finally so later tests are not offered this version.
            File.Delete(firmware)
        End Try
    End Sub

    <Fact>
    Public Sub UnProfiloSalvatoSiApplicaDallAlberoSiEsportaSiEliminaESiRiapreConIPrefissi()
        ' The process id in the name keeps the profile file apart from one left by another run.
        Dim nome = "Prova" & Process.GetCurrentProcess().Id
        Dim esportato = Path.Combine(Path.GetDirectoryName(Usb), "esportato.svdf")
        ' Deleted first so the export is checked on a fresh file.
        File.Delete(esportato)
        Try
            Esegui(
                Sub()
                    ' With no state file the device starts from its defaults.
                    File.Delete(FileStato())
                    Using r As New Risposte With {.NomeFile = esportato}
                        Dim mn = ApriMain()
                        Dim albero = C(Of TreeView)(mn, "trv")
                        Dispositivo("plug cydetro 12345")
                        Attendi(Function() TypeOf mn.ActivePanel Is Cydetro AndAlso Letto(CType(mn.ActivePanel, Cydetro)))
                        Dim cy = CType(mn.ActivePanel, Cydetro)
                        ' The values compared between panels: antibump, deconto, two numbers and
                        ' three prefixes.
                        Dim valori = Function(p As Cydetro) New Object() {C(Of NumericUpDown)(p, "numAntibump").Value, C(Of CheckBox)(p, "chkAbilitaDeconto").Checked, C(Of TextBox)(p, "txtNumRicarica").Text, Prefisso(p, "cmbPrefissoRicarica"), C(Of TextBox)(p, "txtNumSottoscorta").Text, Prefisso(p, "cmbPrefissoSottoscorta"), Prefisso(p, "cmbPrefissoAzzeramento")}
                        C(Of RadioButton)(cy, "rdoClient").Checked = True
                        C(Of CheckBox)(cy, "chkAbilitaDeconto").Checked = True
                        C(Of NumericUpDown)(cy, "numAntibump").Value = 9
                        C(Of TextBox)(cy, "txtNumRicarica").Text = "3471112222"
                        C(Of TextBox)(cy, "txtNumSottoscorta").Text = "612345678"
                        Scegli(cy, "cmbPrefissoRicarica", "+41")
                        Scegli(cy, "cmbPrefissoSottoscorta", "+33")
                        Scegli(cy, "cmbPrefissoAzzeramento", "+378")
                        Dim salvato = valori(cy)
                        Clic(cy, "cmdAggiungi")
                        C(Of TextBox)(cy, "txtNomeProfilo").Text = nome
                        Clic(cy, "btnConfermaProfilo")
                        ' Saving writes <name>.svdf in the program's folder and adds a tree node
                        ' named "Cydetro:<name>".
                        Assert.True(File.Exists(Path.Combine(Application.StartupPath, nome & ".svdf")))

                        ' The node opens a panel of its own that applies the profile over the device's read.
                        Dim nodo = albero.Nodes.Find("Cydetro:" & nome, True).Single()
                        Assert.Equal(nome, nodo.Text)
                        albero.SelectedNode = nodo
                        ' The profile node gets a new panel, not cy.
                        Dim pr = CType(mn.ActivePanel, Cydetro)
                        Assert.NotSame(cy, pr)
                        ' Waits for 9, as the profile is applied over the device's read.
                        Attendi(Function() Letto(pr) AndAlso C(Of NumericUpDown)(pr, "numAntibump").Value = 9)
                        Assert.True(pr.Visible AndAlso Not cy.Visible)
                        Assert.Equal(salvato, valori(pr))
                        Clic(pr, "cmdExport")
                        ' The export writes to r.NomeFile; its message is the last text.
                        Assert.Equal(Testi.GetString("esportazione_ok"), r.Testi.Last())

                        ' Another profile opened in that panel is gone when the node is chosen again.
                        XMLUtil.Util.xmlfilename = esportato
                        ' The exported file's Nome becomes <name>B, so opening it in pr shows a
                        ' different profile name.
                        XMLUtil.Util.Myset("Nome", nome & "B")
                        Clic(pr, "cmdOpen")
                        Attendi(Function() C(Of Label)(pr, "lblProfilo").Text = nome & "B")
                        albero.SelectedNode = albero.Nodes.Find("Cydetro", True).Single()
                        albero.SelectedNode = nodo
                        ' Choosing the node again throws away pr and builds a new panel, so the
                        ' profile opened in it is gone.
                        Assert.True(pr.IsDisposed)
                        pr = CType(mn.ActivePanel, Cydetro)
                        ' Only one panel is visible in the second pane of sp3.
                        Assert.Same(pr, C(Of SplitContainer)(mn, "sp3").Panel2.Controls.Cast(Of Control)().Single(Function(p) p.Visible))
                        Attendi(Function() Letto(pr) AndAlso C(Of NumericUpDown)(pr, "numAntibump").Value = 9)
                        ' The new panel shows the saved profile, not the B one.
                        Assert.Equal(nome, C(Of Label)(pr, "lblProfilo").Text)
                        Assert.Equal(salvato, valori(pr))
                        Clic(pr, "cmdElimina")
                        ' Elimina removes both the file and its node.
                        Assert.False(File.Exists(Path.Combine(Application.StartupPath, nome & ".svdf")))
                        Assert.Empty(albero.Nodes.Find("Cydetro:" & nome, True))

                        albero.SelectedNode = albero.Nodes.Find("Cydetro", True).Single()
                        ' The plain Cydetro node still has the original panel.
                        Assert.Same(cy, mn.ActivePanel)
                        Clic(cy, "btnAnnullaProfilo")
                        C(Of NumericUpDown)(cy, "numAntibump").Value = 2
                        Scegli(cy, "cmbPrefissoRicarica", "+39")
                        ' Opening the exported file over changed values restores all saved ones,
                        ' prefixes too.
                        Clic(cy, "cmdOpen")
                        Assert.Equal(salvato, valori(cy))
                    End Using
                End Sub)
        Finally
            ' Removes the profile file if the test stops before Elimina.
            File.Delete(Path.Combine(Application.StartupPath, nome & ".svdf"))
        End Try
    End Sub

    <Fact>
    Public Sub IlPacchetto9PortaCodiceMacchinaGestoreFlagEValori()
        Esegui(
            Sub()
                ' Built directly and never shown; only GetPacket is exercised.
                Dim cy As New Cydetro(12345, "it-it")
                ' The serial is set so the packet ends with its ASCII bytes.
                cy.MyCydetro.Seriale = "1971001"
                C(Of TextBox)(cy, "txtCodiceMacchina").Text = "70000"
                C(Of RadioButton)(cy, "rdoClient").Checked = True
                For Each n In {"chkAbilitaDeconto", "chkAbilitaStatistiche", "chkCUT"}
                    C(Of CheckBox)(cy, n).Checked = True
                Next
                For Each v In {("numAntibump", 7), ("numValoreRicarica", 5), ("numValoreSottoscorta", 10), ("valCUT", 30)}
                    C(Of NumericUpDown)(cy, v.Item1).Value = v.Item2
                Next
                ' FA C4 gestore(4) 00 09, machine code (3), gestore again, flags: deconto, statistics, low stock, CUT.
                Dim atteso As Byte() = {&HFA, &HC4, 0, 0, &H30, &H39, 0, 9, 1, &H11, &H70, 0, 0, &H30, &H39, &H8D, 0, 7, 5, 10, 30}
                ' Worked: 12345 = &H3039, high byte first as 00 00 30 39; 70000 = &H011170 as 01
                ' 11 70; then flags &H8D and the values 7, 5, 10 and 30; the 7 ASCII bytes of
                ' 1971001 bring the compared length to 28.
                Assert.Equal(atteso.Concat(Text.Encoding.ASCII.GetBytes("1971001")), cy.GetPacket(9, True).Take(28))
                ' A read carries the operator code twice and no serial; server mode forces statistics and top-up 1
                ' (switching to it clears the low-stock value, so bit 3 goes).
                C(Of CheckBox)(cy, "chkAbilitaStatistiche").Checked = False
                C(Of RadioButton)(cy, "rdoServer").Checked = True
                Dim lettura = cy.GetPacket(9)
                ' The read packet has &HC5 at byte 1, &H39 at bytes 5 and 14, flags &H87, top-up 1
                ' at byte 18 and 0 at byte 21.
                Assert.Equal({&HC5, &H39, &H39, &H87, 1, 0}, New Integer() {lettura(1), lettura(5), lettura(14), lettura(15), lettura(18), lettura(21)})
            End Sub)
    End Sub

    <Fact>
    Public Sub UnaRispostaValeSoloConByte1Uguale1EAckAltrimentiInterrompeConIlMotivo()
        Esegui(
            Sub()
                Dim cy As New Cydetro(12345, "it-it")
                ' Each call wraps a copy of the buffer, so later edits to r do not change what was
                ' received earlier.
                Dim ricevi = Sub(b As Byte()) GetType(Cydetro).GetMethod("unsolicitedMessageReceived", Privato).Invoke(cy, {New UsbIoInterface2.HidConnection.asyncResult(b.Clone(), True, 0, 0)})
                Dim r(31) As Byte
                ' &HA5 at byte 4 with 1 at byte 1 is accepted: no abort, and the reply is kept, so
                ' byte 11 reads 42.
                r(0) = &HF0 : r(1) = 1 : r(4) = &HA5 : r(10) = 9 : r(11) = 42
                ricevi(r)
                Assert.False(Cydetro.AbortOperation)
                Assert.Equal(42, CInt(Cydetro.Risposta(11)))
                ' &H5A at byte 4 aborts and stores bytes 4 and 5 as ErrorCode and ErrorReason; the
                ' reply is not kept, so byte 11 stays 42 although 0 was sent.
                r(4) = &H5A : r(5) = &H56 : r(11) = 0
                ricevi(r)
                Assert.True(Cydetro.AbortOperation)
                Assert.Equal({&H5A, &H56, 42}, {Cydetro.ErrorCode, Cydetro.ErrorReason, CInt(Cydetro.Risposta(11))})
                r(1) = 2 : r(4) = &HA5
                ' AbortOperation is Shared, so it is cleared by hand before the next case.
                Cydetro.AbortOperation = False
                ' &HA5 with 2 at byte 1 aborts too, and again the reply is not kept.
                ricevi(r)
                Assert.True(Cydetro.AbortOperation)
                Assert.Equal(42, CInt(Cydetro.Risposta(11)))
                ' A callback without a payload is ignored.
                GetType(Cydetro).GetMethod("unsolicitedMessageReceived", Privato).Invoke(cy, {New UsbIoInterface2.HidConnection.asyncResult(Nothing, True, 0, 0)})
                ' Nothing as payload changes nothing: the abort set before stays.
                Assert.True(Cydetro.AbortOperation)
            End Sub)
    End Sub

End Class
