''' <summary>
''' The Bi panel's jobs, from Main's tree through the card panels, against the Bip stand-in of
''' stubs/HIDLibrary (plugged from the state each test writes; Esegui unplugs it after each test).
''' Cards are key=value files the stand-in writes and reads.
''' </summary>
<Collection("UI")>
Public Class BiTests
    ''' <summary>
    ''' Folder of the Usb path: the card files, the device's state file and the firmware file of
    ''' these tests all go there side by side.
    ''' </summary>
    Private Shared ReadOnly Carte As String = Path.GetDirectoryName(Usb)
    ''' <summary>
    ''' IgnoreCase lets a key match whatever its case in the table.
    ''' </summary>
    Private Shared ReadOnly Testi As New ResourceManager("DorveNia.it-it.bi", GetType(Bi).Assembly) With {.IgnoreCase = True}

    ''' <summary>The next message box (shown on any thread): its text; it is closed.</summary>
    Private Shared Function Messaggio() As String
        Dim f As Form = Nothing
        Attendi(Function()
                    ' The box is found by its type's name and must be visible, so a box already
                    ' closed but not yet disposed is not taken again.
                    f = Aperte().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
                    Return f IsNot Nothing
                End Function)
        ' BeginInvoke runs Close on the thread that owns the box, which may not be the test's
        ' thread; the wait after it makes sure the box is gone before its text is returned.
        f.BeginInvoke(New Action(Sub() f.Close()))
        Attendi(Function() Not f.Visible)
        Return TestoMessaggio(f)
    End Function

    ''' <summary>A card file (absent = blank card): its keys.</summary>
    Private Shared Function Carta(nome As String) As Dictionary(Of String, String)
        ' Each line splits at '=': the key is the text before the first '=', the value the text up
        ' to the next one; ToDictionary throws on a repeated key.
        Return File.ReadAllLines(Path.Combine(Carte, nome)).ToDictionary(Function(r) r.Split("="c)(0), Function(r) r.Split("="c)(1))
    End Function

    ''' <summary>Plugs the Bip with this state, logs in with 3000000000 (above Integer) and opens "Bi" once it shows the Bip's information.</summary>
    Private Shared Function Pronto(stato As String) As Main
        ' The state is written before the plug so the device comes up with it; Pronto("") gives it
        ' an empty state.
        File.WriteAllText(Path.Combine(Carte, "dorvenia-bip.state"), stato)
        Dispositivo("plug bip")
        Dim mn = ApriMain("3000000000")
        Apri(mn, "Bi")
        ' Waits for the connection, an enabled confirm button and the serial 1980000000000001 in
        ' lblBipSerialValue; a bi_serial in the state changes lblBiSerialValue, not this label.
        Attendi(Function() Bi(mn).USBDevice IsNot Nothing AndAlso Bi(mn).USBDevice.isConnected() AndAlso C(Of Button)(Bi(mn), "btnConferma").Enabled _
                    AndAlso C(Of Label)(Bi(mn), "lblBipSerialValue").Text = "1980000000000001")
        Return mn
    End Function

    Private Shared Function Bi(mn As Main) As Bi
        Return C(Of Bi)(mn, "Bi")
    End Function

    Private Shared Function Profili(mn As Main) As Panel
        Return C(Of Panel)(Bi(mn), "pnlProfili")
    End Function

    ''' <summary>Selects the tree node as a click does; the panel Main builds for it.</summary>
    Private Shared Function Apri(mn As Main, nodo As String) As Control
        Dim trv = C(Of TreeView)(mn, "trv")
        trv.SelectedNode = trv.Nodes.Find(nodo, True)(0)
        ' Exactly one child with a created handle means the earlier panel was replaced and the new
        ' one is ready to be read.
        Attendi(Function() Profili(mn).Controls.Count = 1 AndAlso Profili(mn).Controls(0).IsHandleCreated)
        Return Profili(mn).Controls(0)
    End Function

    ''' <summary>Puts the card on the Bip and waits until its panel shows, with its tree node selected.</summary>
    Private Shared Function Leggi(mn As Main, file As String, nodo As String) As Control
        ' Opening Bi first moves the tree away from nodo, so the wait below can only pass once
        ' reading the card has selected nodo and its panel.
        Apri(mn, "Bi")
        Dispositivo("card " & file)
        Attendi(Function() C(Of TreeView)(mn, "trv").SelectedNode.Name = nodo AndAlso Profili(mn).Controls(0).Name = nodo)
        Return Profili(mn).Controls(0)
    End Function

    Private Shared Function Acceso(p As Control, nome As String) As Boolean
        ' Only ACTIVE counts as on; INACTIVE gives False.
        Return C(Of ToggleButton_control.ToggleButton)(p, nome).ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
    End Function

    ''' <summary>Each text CaricaLingueUI sets comes from the culture's table, none left as the control's name.</summary>
    <Fact>
    Public Sub IPannelliSiCaricanoLocalizzatiInOgniLinguaDiLingueXml()
        Esegui(
            Sub()
                Dim lingue As New Data.DataSet
                ' The first column of Lingue.xml holds the culture names; each one names its own
                ' resource base "DorveNia.<culture>.bi".
                lingue.ReadXml(Path.Combine(FinestreUI.Cartella, "Lingue.xml"))
                Dim prima = Thread.CurrentThread.CurrentUICulture
                Dim titoli As New List(Of String)
                For Each lingua In lingue.Tables(0).Rows.Cast(Of Data.DataRow)().Select(Function(r) CStr(r(0)))
                    Dim tabella As New ResourceManager("DorveNia." & lingua & ".bi", GetType(Bi).Assembly) With {.IgnoreCase = True}
                    ' GetResourceSet with InvariantCulture, createIfNotExists and tryParents
                    ' returns that base's neutral set, so every text of the language's table is in
                    ' testi, whatever the thread's culture.
                    Dim testi = tabella.GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, True).Cast(Of DictionaryEntry)().Select(Function(d) CStr(d.Value)).ToList()
                    ' The panels are built but never shown, so the texts checked are those set
                    ' while constructing them.
                    For Each p As Object In {New bi_update(lingua), New bi_setup(lingua), New bi_operatore(lingua), New bi_prepagata(lingua), New bi_postpagata(lingua), New bi_reader(lingua), New bi_clone(lingua), New bi_monouso(lingua)}
                        ' Title is read late-bound through Object, so each of the eight panel
                        ' types only needs a Title member.
                        titoli.Add(p.Title)
                        For Each ctl In Discendenti(CType(p, Control))
                            ' ButtonBase also covers CheckBox and RadioButton; text boxes and
                            ' other inputs hold values, not table texts, and are left out.
                            If TypeOf ctl Is Label OrElse TypeOf ctl Is ButtonBase OrElse TypeOf ctl Is GroupBox Then
                                ' Each text comes from this language's table (the code sets some from other keys).
                                Assert.Contains(ctl.Text, testi)
                            End If
                        Next
                    Next
                Next
                ' Restores the UI culture saved before the loop, so later tests do not run under
                ' whatever culture the panel constructors left.
                Thread.CurrentThread.CurrentUICulture = prima
                Assert.DoesNotContain(Nothing, titoli)
                ' Titles are gathered over all languages, so with two languages sixteen titles
                ' must all differ: the same title in two languages fails too.
                Assert.Equal(titoli.Count, titoli.Distinct().Count())
            End Sub)
    End Sub

    Private Shared Function Discendenti(c As Control) As IEnumerable(Of Control)
        ' Depth first, each control before its children, through every nesting level.
        Return c.Controls.OfType(Of Control)().SelectMany(Function(x) {x}.Concat(Discendenti(x)))
    End Function

    <Fact>
    Public Sub BiMostraVersioniESerialiDelBipEDelBiDalComando05()
        Esegui(
            Sub()
                ' In this state bip_fw=0702 shows as 02.07 and bi_fw=0403 as 03.04, the two byte
                ' pairs swapped and joined by a dot; flash=0 gives the NoFwInBip text and hides
                ' cmdComando9.
                Dim mn = Pronto("bip_fw=0702" & vbLf & "bi_fw=0403" & vbLf & "bi_serial=1980000000000099" & vbLf & "flash=0")
                Dim info = Profili(mn).Controls(0)
                ' After Pronto the Bi node shows a bi_update panel.
                Assert.IsType(Of bi_update)(info)
                Assert.Equal({"02.07", "03.04", "1980000000000099", Testi.GetString("NoFwInBip"), "False"},
                             {C(Of Label)(info, "lblBipFwVersionValue").Text, C(Of Label)(info, "lblBiFwVersionValue").Text, C(Of Label)(info, "lblBiSerialValue").Text,
                              C(Of Label)(info, "lblFlashFwValue").Text, C(Of Button)(info, "cmdComando9").Visible.ToString()})
                Assert.Equal("Bi", C(Of TreeView)(mn, "trv").SelectedNode.Name)
            End Sub)
    End Sub

    ''' <summary>
    ''' Each kind programmed with "Programma" from its own node with values chosen in its panel: the
    ''' stand-in writes header fields and card data (bytes 16-63, numbers high byte first); put on the
    ''' Bip again, the card opens its own panel and node with those values.
    ''' </summary>
    <Theory>
    <InlineData("bi_setup", "5", "00FAFBC520A096FA0177")>
    <InlineData("bi_operatore", "3", "012C011170")>
    <InlineData("bi_prepagata", "1", "0001011170")>
    <InlineData("bi_prepagata", "6", "00000004E2")>
    <InlineData("bi_postpagata", "2", "000005011170")>
    <InlineData("bi_postpagata", "7", "0000C800060E")>
    <InlineData("bi_monouso", "4", "012C000001")>
    <InlineData("bi_clone", "8", "")>
    <InlineData("bi_reader", "9", "")>
    Public Sub OgniTipoDiCardProgrammatoSiRileggeConIValoriScelti(nodo As String, profilo As String, dati As String)
        Esegui(
            Sub()
                Dim mn = Pronto("")
                Dim p = Apri(mn, nodo)
                Select Case profilo
                    Case "5"
                        C(Of NumericUpDown)(p, "txtCodice").Value = 16500000
                        C(Of NumericUpDown)(p, "txtAntiBump").Value = 250
                        ' The read-back below expects exactly these seven toggles on and the other
                        ' five off.
                        For Each t In {"tglDeconto", "tglTasto", "tglUsaValori", "tglAbilitaSottoscorta", "tglAbilitaReset", "tglResetBattuteStorico", "tglCredito"}
                            Clic(C(Of Control)(p, t))
                        Next
                        ' The masked text uses a comma as decimal separator with a leading zero,
                        ' and reads back in the same form.
                        C(Of MaskedTextBox)(p, "txtImportoConsumazione").Text = "03,75"
                        C(Of NumericUpDown)(p, "txtSottoscorta").Value = 250
                    Case "3"
                        C(Of TextBox)(p, "operatore_txtNumBlocchi").Text = "70000"
                        C(Of TextBox)(p, "operatore_txtQtaBlocco").Text = "300"
                    Case "1", "6"
                        C(Of RadioButton)(p, If(profilo = "1", "rdoPrepagataConsumazioni", "rdoPrepagataValore")).Checked = True
                        C(Of TextBox)(p, "prepagata_txtCredito").Text = "70000"
                        C(Of MaskedTextBox)(p, "prepagata_txtValore").Text = "12,50"
                    Case "2", "7"
                        C(Of RadioButton)(p, If(profilo = "2", "rdoPostpagataConsumazioni", "rdoPostpagataValore")).Checked = True
                        C(Of TextBox)(p, "postpagata_txtdebitoIniziale").Text = "5"
                        C(Of TextBox)(p, "postpagata_txtMaxDebito").Text = "70000"
                        C(Of MaskedTextBox)(p, "postpagata_txtValoreIniziale").Text = "02,00"
                        C(Of MaskedTextBox)(p, "postpagata_txtmaxValore").Text = "15,50"
                    Case "4"
                        C(Of TextBox)(p, "monouso_txtConsumazioni").Text = "300"
                End Select
                ' The file name joins node and profile, e.g. bi_prepagata6.txt, so each InlineData
                ' row writes its own card file.
                Dim file = nodo & profilo & ".txt"
                ' Confirm starts the programming; the card put on the Bip afterwards is the one
                ' written, and the done message follows.
                C(Of Button)(Bi(mn), "btnConferma").PerformClick()
                Dispositivo("card " & file)
                Assert.Equal(Testi.GetString("ProgrammingDone"), Messaggio())
                Dim scritta = Carta(file)
                ' Only the reader card (9) is written at sector 0, page 0; every other kind at
                ' sector 16, page 17.
                Dim settore = If(profilo = "9", "0", "16")
                ' The expected data are hex, high byte first, padded with zeros to 96 digits (48
                ' bytes, 16 to 63): operatore 012C 011170 is 300 and 70000; prepagata 6 ends in
                ' 04E2 = 1250 for 12,50; postpagata 7 holds 0000C8 = 200 and 00060E = 1550 for
                ' 2,00 and 15,50; setup holds FBC520 = 16500000 and 0177 = 375 for 3,75.
                Assert.Equal({"3000000000", profilo, settore, If(profilo = "9", "0", "17"), dati.PadRight(96, "0"c)},
                             {scritta("gestore"), scritta("profilo"), scritta("settore"), scritta("pagina"), scritta("dati")})

                Dim r = Leggi(mn, file, nodo)
                Select Case profilo
                    Case "5"
                        Assert.Equal({16500000D, 250D, 250D}, {C(Of NumericUpDown)(r, "txtCodice").Value, C(Of NumericUpDown)(r, "txtAntiBump").Value, C(Of NumericUpDown)(r, "txtSottoscorta").Value})
                        Assert.Equal("03,75", C(Of MaskedTextBox)(r, "txtImportoConsumazione").Text)
                        Assert.Equal({True, True, False, False, True, True, True, True, False, True, False, False},
                                     {"tglDeconto", "tglTasto", "tglPompa", "tglSegnalePompa", "tglUsaValori", "tglAbilitaSottoscorta", "tglAbilitaReset", "tglResetBattuteStorico", "tglResetBattuteUltimoAudit", "tglCredito", "tglCodiceGestore", "tglConteggio"}.Select(Function(t) Acceso(r, t)))
                        Assert.True(C(Of Panel)(r, "pnlValoriEconomici").Visible AndAlso C(Of Panel)(r, "pnlSottoscorta").Visible AndAlso C(Of Panel)(r, "pnlContatori").Visible)
                    Case "3"
                        Assert.Equal({"70000", "300"}, {C(Of TextBox)(r, "operatore_txtNumBlocchi").Text, C(Of TextBox)(r, "operatore_txtQtaBlocco").Text})
                    Case "1", "6"
                        Assert.Equal(profilo = "1", C(Of RadioButton)(r, "rdoPrepagataConsumazioni").Checked)
                        Assert.Equal(If(profilo = "1", "70000", "12,50"), If(profilo = "1", C(Of TextBox)(r, "prepagata_txtCredito").Text, C(Of MaskedTextBox)(r, "prepagata_txtValore").Text))
                    Case "2", "7"
                        Assert.Equal(profilo = "2", C(Of RadioButton)(r, "rdoPostpagataConsumazioni").Checked)
                        Assert.Equal(If(profilo = "2", {"5", "70000"}, {"02,00", "15,50"}),
                                     If(profilo = "2", {C(Of TextBox)(r, "postpagata_txtdebitoIniziale").Text, C(Of TextBox)(r, "postpagata_txtMaxDebito").Text},
                                                       {C(Of MaskedTextBox)(r, "postpagata_txtValoreIniziale").Text, C(Of MaskedTextBox)(r, "postpagata_txtmaxValore").Text}))
                    Case "4"
                        Assert.Equal("300", C(Of TextBox)(r, "monouso_txtConsumazioni").Text)
                    Case "8"
                        ' The clone card carries no data, so the machine code reads as 0.
                        Assert.Equal("0", C(Of Label)(r, "lblValueCodiceMacchina").Text)
                    Case "9"
                        ' The reader card written empty holds no records.
                        Assert.Empty(C(Of ListView)(r, "lv").Items)
                End Select
                ' The profile code follows the card read, e.g. 6 for the prepagata value card.
                Assert.Equal(CInt(profilo), Bi(mn).ActiveProfileCode)
            End Sub)
    End Sub

    <Fact>
    Public Sub TreCardInUnaProgrammazioneContanoAllIndietroFinoAFatto()
        Esegui(
            Sub()
                Dim mn = Pronto("")
                Dim p = Apri(mn, "bi_monouso")
                C(Of TextBox)(p, "monouso_txtConsumazioni").Text = "9"
                Dim n = C(Of NumericUpDown)(Bi(mn), "txtProgMultipla")
                ' 255 is the largest card count one header byte holds, as the header test checks.
                Assert.Equal(255D, n.Maximum)
                n.Value = 3
                C(Of Button)(Bi(mn), "btnConferma").PerformClick()
                Dim etichetta = C(Of Label)(Bi(mn), "lblInProgrammazione")
                ' The label ends in ": n)" with the cards still to write, 3 then 2 then 1; each
                ' card is placed only once its count shows.
                For Each resto In {3, 2, 1}
                    Attendi(Function() C(Of Panel)(Bi(mn), "pnlAlertProgramming").Visible AndAlso etichetta.Text.EndsWith(": " & resto & ")"))
                    Dispositivo("card tre" & resto & ".txt")
                Next
                Assert.Equal(Testi.GetString("ProgrammingDone"), Messaggio())
                ' After the last card the count box is back at 1.
                Assert.Equal(1D, n.Value)
                ' The first ten hex digits are 0009 for the 9 uses typed, then 000001, and must
                ' match on all three cards.
                Assert.All({3, 2, 1}, Sub(i) Assert.Equal("0009000001", Carta("tre" & i & ".txt")("dati").Substring(0, 10)))
            End Sub)
    End Sub

    <Fact>
    Public Sub UnaCardDiUnAltroCodiceGestoreDaIlSuoMessaggio()
        Esegui(
            Sub()
                Dim mn = Pronto("")
                Apri(mn, "bi_prepagata")
                ' Code 999 differs from the 3000000000 logged in; a data card (profile 3) and a
                ' reader card (profile 9, 32 hex digits of records) must both be refused.
                File.WriteAllText(Path.Combine(Carte, "altro.txt"), "gestore=999" & vbLf & "profilo=3" & vbLf & "dati=012C011170")
                File.WriteAllText(Path.Combine(Carte, "altroreader.txt"), "gestore=999" & vbLf & "profilo=9" & vbLf & "registrazioni=" & New String("1"c, 32))
                For Each nome In {"altro.txt", "altroreader.txt"}
                    Dispositivo("card " & nome)
                    Assert.Equal(Testi.GetString("WrongManagerCode"), Messaggio())
                    ' A refused card leaves the tree on the node that was open before it.
                    Assert.Equal("bi_prepagata", C(Of TreeView)(mn, "trv").SelectedNode.Name)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub LoScaricoDiUnaCardLettoreRiempieLaListaEUnaRigaMostraISuoiFlag()
        Esegui(
            Sub()
                Dim mn = Pronto("")
                ' Records: ValoreBattuta, machine, dispensings/top-ups (total, since reset), credit, flags.
                Dim registrazioni = "0096" & "000457" & "0064000A" & "00140005" & "01F4" & "06" &
                                    "0001" & "000458" & "00C80014" & "00000000" & "0007" & "88" &
                                    "0002" & "000459" & "00010001" & "00020002" & "0003" & "30"
                ' Worked on the first record (flags 06): 0096 = 150 shows as 1,50, 01F4 = 500 as
                ' 5,00, 000457 as 1111, and each 32-bit field shows its low word first, 0064000A
                ' as 10 100 and 00140005 as 5 20; the records with flags 88 and 30 show the same
                ' fields as whole numbers.
                File.WriteAllText(Path.Combine(Carte, "lettore.txt"), "gestore=3000000000" & vbLf & "profilo=9" & vbLf & "registrazioni=" & registrazioni)
                Dim r = Leggi(mn, "lettore.txt", "bi_reader")
                Dim lv = C(Of ListView)(r, "lv")
                ' The list fills after the panel opens, so the count is awaited.
                Attendi(Function() lv.Items.Count = 3)
                Assert.Equal({"1 1111 1,50 5,00 10 100 5 20", "2 1112 1 7 20 200 0 0", "3 1113 2 3 1 1 2 2"},
                             lv.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(8).Select(Function(s) s.Text))))
                ' The second record, with flags 88, is selected; the labels checked next are what
                ' those flags give.
                lv.Items(1).Selected = True
                Attendi(Function() C(Of Label)(r, "lblValueStatoTastoClone").Text = Testi.GetString("Norm_chiuso"))
                Assert.Equal({Testi.GetString("Non_Abilitato"), Testi.GetString("rdoPrepagataConsumazioni"), Testi.GetString("Non_Abilitato"), Testi.GetString("Norm_basso")},
                             {"lblValueStatoDeconto", "lblValueTipoErogazioni", "lblValueSottoscorta", "lblValueSegnalePompa"}.Select(Function(l) C(Of Label)(r, l).Text))
                ' With flags 88 lblPompa shows and lblConteggio is hidden.
                Assert.Equal({True, False}, {C(Of Label)(r, "lblPompa").Visible, C(Of Label)(r, "lblConteggio").Visible})
            End Sub)
    End Sub

    <Fact>
    Public Sub AnnullaDuranteLaProgrammazioneInviaIl04ELaCardNonVieneScritta()
        Esegui(
            Sub()
                Dim mn = Pronto("")
                Apri(mn, "bi_monouso")
                C(Of Button)(Bi(mn), "btnConferma").PerformClick()
                Dim avviso = C(Of Panel)(Bi(mn), "pnlAlertProgramming")
                ' The alert must be up and Programming True before cancelling, so the cancel lands
                ' in the middle of a programming.
                Attendi(Function() avviso.Visible AndAlso Bi(mn).Programming)
                C(Of Button)(Bi(mn), "btnAnnulla").PerformClick()
                Attendi(Function() Not avviso.Visible AndAlso Not Bi(mn).Programming)
                Assert.True(mn.Visible)
                ' Deleted first so the card only exists afterwards if something wrote it.
                File.Delete(Path.Combine(Carte, "annullata.txt"))
                Dispositivo("card annullata.txt")
                ' With the programming cancelled, the card placed is not written: a read error
                ' message comes and no file appears.
                Assert.Equal(Testi.GetString("CardReadingError"), Messaggio())
                Assert.False(File.Exists(Path.Combine(Carte, "annullata.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub UnFileBfwArrivaAllaDecifraturaConLaChiaveSegnapostoEDaFwfileNotvalid()
        Esegui(
            Sub()
                Dim mn = Pronto("")
                Dim info = Profili(mn).Controls(0)
                Dim fw = Path.Combine(Carte, "1B0102.bfw")
                ' 300 bytes counting 0 to 255, then 0 to 43.
                File.WriteAllBytes(fw, Enumerable.Range(0, 300).Select(Function(i) CByte(i Mod 256)).ToArray())
                ' NomeFile and Risposta answer the file dialog with this file and OK; Testi must
                ' then hold only the fwfile_notvalid text.
                Using r As New Risposte With {.NomeFile = fw, .Risposta = DialogResult.OK}
                    C(Of Button)(info, "cmdFileDisco").PerformClick()
                    Assert.Equal({Testi.GetString("fwfile_notvalid")}, r.Testi)
                End Using
                ' A refused file leaves no name loaded and no firmware packet.
                Assert.Equal("", C(Of Label)(info, "lblLoaded").Text)
                Assert.Empty(CType(info, bi_update).GetMyData().FwPacket)
            End Sub)
    End Sub

    <Fact>
    Public Sub IlComando9FaFlashareIlBiDalBipMostrandoLAvanzamento()
        Esegui(
            Sub()
                ' flash_fw is 16384 hex digits, 8192 bytes; the bar's maximum of 128 awaited below
                ' is 8192 / 64.
                Dim mn = Pronto("bi_fw=0301" & vbLf & "flash=36" & vbLf & "flash_fw=" & New String("A"c, 2 * 8192))
                Dim info = Profili(mn).Controls(0)
                ' bi_fw=0301 shows as 01.03, as in the version test; the flash version shows
                ' 02.04.
                Assert.Equal({"02.04", "01.03"}, {C(Of Label)(info, "lblFlashFwValue").Text, C(Of Label)(info, "lblBiFwVersionValue").Text})
                C(Of Button)(info, "cmdComando9").PerformClick()
                Dim barra = C(Of ProgressBar)(Bi(mn), "pgbInprogrammazione")
                ' A value above 1 proves the bar moved past its first step during the flash.
                Attendi(Function() C(Of Panel)(Bi(mn), "pnlAlertProgramming").Visible AndAlso barra.Maximum = 128 AndAlso barra.Value > 1)
                Assert.Equal(Testi.GetString("ProgrammingDone"), Messaggio())
                Assert.False(C(Of Panel)(Bi(mn), "pnlAlertProgramming").Visible)
                C(Of Button)(info, "cmdGetInfo").PerformClick()
                ' A new info read shows 02.04 in lblBiFwVersionValue, the flashed version.
                Attendi(Function() C(Of Label)(info, "lblBiFwVersionValue").Text = "02.04")
            End Sub)
    End Sub

    ''' <summary>
    ''' Header of every command to the Bip (CreateHeaderComando, packed by ComponiComando): command,
    ''' result, card count (one byte: txtProgMultipla stops at 255), sector/block and page nibbles,
    ''' operator code (up to 4,000,000,000) low byte first, profile.
    ''' </summary>
    <Fact>
    Public Sub LIntestazioneHaCodiceGestoreLittleEndianProfiloENumeroDiCardInUnByte()
        Esegui(
            Sub()
                ' Built directly with culture it-it and never shown; Gestore is set above
                ' Integer.MaxValue.
                Dim b As New Bi(0, "it-it") With {.Gestore = 3000000000L}
                Dim crea = GetType(Bi).GetMethod("CreateHeaderComando", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim componi = GetType(Bi).GetMethod("ComponiComando", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' The first two arguments are read back after the call, as Invoke copies ByRef
                ' results into the array; they go on with six empty 8-byte blocks, and only the
                ' first 16 bytes of ComponiComando's result are compared.
                Dim pacchetto = Function(argomenti As Object()) As Byte()
                                    Dim blocchi(7) As Object
                                    Dim a = New Object() {Nothing, Nothing}.Concat(argomenti).ToArray()
                                    crea.Invoke(b, a)
                                    blocchi(0) = a(0) : blocchi(1) = a(1)
                                    For i = 2 To 7 : blocchi(i) = New Byte(7) {} : Next
                                    Return CType(componi.Invoke(b, {blocchi}), Byte()).Take(16).ToArray()
                                End Function
                ' Byte 0 is the command, byte 2 the count at txtProgMultipla's maximum 255, bytes
                ' 3 and 4 the values 1,0,1,1 as the nibble pairs &H10 and &H11, bytes 5 to 8 the
                ' code 3000000000 = &HB2D05E00 low byte first (00 5E D0 B2), byte 9 the profile 6.
                Assert.Equal(New Byte() {2, 0, 255, &H10, &H11, 0, &H5E, &HD0, &HB2, 6, 0, 0, 0, 0, 0, 0},
                             pacchetto({Declaration.BiCommandTypeCode.ScriviCard, CByte(6), 1, 0, 1, 1, 0, CInt(C(Of NumericUpDown)(b, "txtProgMultipla").Maximum)}))
                ' A single card gives count 1 and profile 9 at byte 9, with zeros in the sector
                ' and page bytes.
                Assert.Equal(New Byte() {2, 0, 1, 0, 0, 0, &H5E, &HD0, &HB2, 9, 0, 0, 0, 0, 0, 0},
                             pacchetto({Declaration.BiCommandTypeCode.ScriviCard, CByte(9), 0, 0, 0, 0, 0, 1}))
                ' BipReady puts 5 in byte 0; the operator code is still sent, with count 0.
                Assert.Equal(New Byte() {5, 0, 0, 0, 0, 0, &H5E, &HD0, &HB2, 0, 0, 0, 0, 0, 0, 0},
                             pacchetto({Declaration.BiCommandTypeCode.BipReady, CByte(0), 0, 0, 0, 0, 0, 0}))
            End Sub)
    End Sub

End Class
