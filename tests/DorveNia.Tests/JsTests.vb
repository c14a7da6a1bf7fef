Imports System.Net
Imports Newtonsoft.Json.Linq

''' <summary>
''' The Js panel's jobs, driven through its buttons and dialogs, against the Js stand-in of
''' stubs/HIDLibrary (plugged with operator code 12345 through the control file the stand-in
''' watches; Esegui unplugs it after each test) and the SOAP stand-in FinestreUI starts.
''' </summary>
<Collection("UI")>
Public Class JsTests
    Private Shared ReadOnly Privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private Shared ReadOnly StatoJs As String = Path.Combine(Path.GetDirectoryName(Usb), "dorvenia-js.state")

    ''' <summary>The Js starts as a factory-new device.</summary>
    Shared Sub New()
        ' The shared constructor runs once, before the class is first used, so every test in the
        ' class starts from the same state file. File.Delete raises no error when the file does
        ' not exist yet.
        File.Delete(StatoJs)
    End Sub

    Private Shared Function Stato(chiave As String) As String
        ' Returns the whole "key=value" line, not just the value, so callers can only compare
        ' snapshots. The result is Nothing when the key is missing, and SingleOrDefault throws if
        ' the key appears on two lines.
        Return File.ReadAllLines(StatoJs).SingleOrDefault(Function(r) r.StartsWith(chiave & "="))
    End Function

    Private Shared Function Testo(c As Control, nome As String) As String
        Return FinestreUI.C(Of Control)(c, nome).Text
    End Function

    Private Shared Sub Scrivi(c As Control, nome As String, valore As String)
        FinestreUI.C(Of Control)(c, nome).Text = valore
    End Sub

    ''' <summary>Runs azione on the first visible form of type T that opens after clic.</summary>
    Private Shared Sub SulDialogo(Of T As Form)(clic As Action, azione As Action(Of T))
        ' A WinForms timer ticks on the UI thread through the message loop, and a modal ShowDialog
        ' inside clic keeps pumping that loop. So the tick can find and drive the dialog while
        ' clic has not yet returned.
        Using orologio As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler orologio.Tick, Sub()
                                          ' Only a visible form counts, so a hidden or stale
                                          ' instance of the same type is passed over.
                                          Dim dlg = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                          If dlg Is Nothing Then Return
                                          ' The timer stops before azione runs, so azione runs at
                                          ' most once even if it pumps messages itself. If no
                                          ' dialog of type T ever shows, azione never runs and
                                          ' nothing fails here.
                                          orologio.Stop()
                                          azione(dlg)
                                      End Sub
            orologio.Start()
            ' The timer is started before the click, because a modal dialog would block this line
            ' until it closes.
            clic()
        End Using
    End Sub

    ''' <summary>A Js panel on a form, as Main builds it, once it has read the device's info.</summary>
    Private Shared Function Pannello(Optional culture As String = "it-it") As Js
        ' The device is plugged with operator code 12345, the same code the panel and its Main are
        ' built with, so the first info read is accepted.
        Dispositivo("plug js 12345")
        Dim js As New Js(12345, culture) With {.Vid = "1981", .Pid = "01", .padre = New Main(12345, culture), .Dock = DockStyle.Fill}
        Dim f As New Form With {.Width = 1300, .Height = 800}
        f.Controls.Add(js)
        f.Show()
        ' Waits for the known serial and for Programming to clear, so callers start with the panel
        ' idle and its first read finished.
        Attendi(Function() Testo(js, "txtSeriale") = "1981000000000001" AndAlso Not js.Programming)
        Return js
    End Function

    <Fact>
    Public Sub MainSelezionaIlJsCollegatoEIlPannelloLocalizzatoNeLeggeLeInfo()
        Esegui(
            Sub()
                Dispositivo("plug js 12345")
                Using r As New Risposte()
                    Dim mn = ApriMain("12345")
                    Dim albero = C(Of TreeView)(mn, "trv")
                    albero.SelectedNode = albero.Nodes(0)   ' the root "Soluzioni", where Main looks for devices
                    Attendi(Function() albero.SelectedNode.Name = "Js")
                    Dim js = CType(mn.ActivePanel, Js)
                    Assert.Equal({"1981", "01"}, {js.Vid, js.Pid})
                    Attendi(Function() js.JsHidUSBDevice IsNot Nothing AndAlso js.JsHidUSBDevice.isConnected() AndAlso Not js.Programming)
                    ' Expected captions come from the panel's own resources for its culture, so
                    ' the check holds for any culture Main passes in.
                    Dim testi As New ResourceManager("DorveNia." & js.culture & ".js", GetType(Js).Assembly) With {.IgnoreCase = True}
                    For Each nome In {"lblJsCodice", "grpPrezzi", "cmdLeggiConfigurazione", "cmdKeyManager"}
                        Assert.Equal(testi.GetString(nome), Testo(js, nome))
                    Next
                    Assert.Equal(testi.GetString("Programma"), Testo(js, "btnConferma"))
                    ' Clearing the serial first means the wait below can only pass after a new
                    ' read fills it in.
                    Scrivi(js, "txtSeriale", "")
                    Clic(js, "cmdLeggiInfo")
                    Attendi(Function() Testo(js, "txtSeriale") = "1981000000000001" AndAlso Not js.Programming)
                    Assert.Equal({"01.02.00 - 01.00.00", "1981000000000002", "01.01.00 - 01.00.00"}, {Testo(js, "txtHwFwVersion"), Testo(js, "txtSerialeHead"), Testo(js, "txtHwFwHead")})
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ConAccessoLeggiInfoControllaIlFirmwareEProgrammaMandaLaConfigurazioneAlCloud()
        ' The SOAP stand-in; the firmware check passes through a listener that keeps it.
        Dim impostazioni = FinestreUI.Impostazioni()
        ' Only scheme, host and port are kept; the proxy thread appends each request's RawUrl to
        ' this when it forwards the request.
        Dim soap = New Uri(CStr(impostazioni("DorveNia_boardsync_sync"))).GetLeftPart(UriPartial.Authority)
        Dim richieste As New System.Collections.Concurrent.ConcurrentQueue(Of String)
        Dim ascolto As New HttpListener
        Dim proxy = "http://127.0.0.1:" & PortaLibera() & "/"
        ascolto.Prefixes.Add(proxy)
        ascolto.Start()
        Dim filo As New Thread(Sub()
                                   While ascolto.IsListening
                                       Try
                                           Dim c = ascolto.GetContext()
                                           Dim corpo = New StreamReader(c.Request.InputStream).ReadToEnd()
                                           richieste.Enqueue(corpo)
                                           Using wc As New WebClient
                                               wc.Headers("SOAPAction") = c.Request.Headers("SOAPAction")
                                               wc.Headers("Content-Type") = c.Request.ContentType
                                               Dim r = wc.UploadData(soap & c.Request.RawUrl, Text.Encoding.UTF8.GetBytes(corpo))
                                               c.Response.OutputStream.Write(r, 0, r.Length)
                                           End Using
                                           c.Response.Close()
                                       Catch ex As Exception
                                       End Try
                                   End While
                               End Sub) With {.IsBackground = True}
        filo.Start()
        ' From here the panel's firmware check goes through the proxy, so its SOAP body lands in
        ' richieste.
        impostazioni("DorveNia_boardsync_sync") = proxy & "boardsync/sync.asmx"
        Try
            Esegui(
                Sub()
                    Using r As New Risposte()
                        Dim js = Pannello()
                        SulDialogo(Of Server)(Sub() Clic(js, "cmdAccediJs"),
                                              Sub(dlg)
                                                  Scrivi(dlg, "txtUsername", "mrossi")
                                                  Scrivi(dlg, "txtPassword", "Caffe2024")
                                                  Clic(dlg, "cmdCaricaConfigurazione")
                                                  Clic(dlg, "cmbOK")
                                              End Sub)
                        ' The login is stored in Main's shared utente_js, which later steps rely
                        ' on for the firmware check's UserName.
                        Assert.Equal("mrossi", Main.utente_js.UserName)

                        ' Logged in: no warning; the operator info goes to the device, the configuration to the cloud.
                        Scrivi(js, "txtDescrizioneDA", "Bar stazione")
                        Clic(js, "btnConferma")
                        Attendi(Function() r.Testi.Contains("Programmazione completata con successo!"))
                        Assert.DoesNotContain(r.Testi, Function(m) m.StartsWith("Non hai effettuato"))
                        ' The data file is polled until it holds the description, because the
                        ' cloud send finishes after the success message. The last configurazioneJs
                        ' element is the one this programming added.
                        Attendi(Function() File.Exists(Servizi.DataFile) AndAlso File.ReadAllText(Servizi.DataFile).Contains("Bar stazione"))
                        Dim salvata = XDocument.Load(Servizi.DataFile).Root.Elements("configurazioneJs").Last()
                        Assert.Equal({"1981000000000001", "3f6b2c1e-8a4d-4e21-9b7a-0c5d2e4f6a81"}, {salvata.Attribute("seriale").Value, salvata.Attribute("utente").Value})
                        ' The element's text is JSON; the operator code sits under
                        ' Device.Configurazione.CodiceGestore.
                        Assert.Equal(12345, CInt(JObject.Parse(salvata.Value)("Device")("Configurazione")("CodiceGestore")))
                        ' With the cloud out of reach the sync reports it, and the panel goes on.
                        Dim cloud = impostazioni("DorveNia_wellaren_sync")
                        impostazioni("DorveNia_wellaren_sync") = "http://127.0.0.1:9/wellaren/sync.asmx"
                        Try
                            Clic(js, "btnConferma")
                            Attendi(Function() r.Testi.Contains("Impossibile inviare i dati!"))
                        Finally
                            impostazioni("DorveNia_wellaren_sync") = cloud
                        End Try
                        ' Leggi info: device and operator info, then the firmware check with the user's name.
                        Scrivi(js, "txtDescrizioneDA", "")
                        ' Empties the queue, so the wait below can only match a request sent by
                        ' this Leggi info.
                        While richieste.TryDequeue(Nothing) : End While
                        Clic(js, "cmdLeggiInfo")
                        Attendi(Function() Testo(js, "txtDescrizioneDA").Trim() = "Bar stazione")
                        Assert.Equal("Bar Centrale Ro", Testo(js, "txtNomeGestore"))
                        Attendi(Function() richieste.Any(Function(q) q.Contains("<CheckLatestFw ") AndAlso q.Contains("<UserName>mrossi</UserName>") AndAlso q.Contains("<Seriale>1981000000000001</Seriale>")))
                        End Using
                End Sub)
        Finally
            impostazioni("DorveNia_boardsync_sync") = soap & "/boardsync/sync.asmx"
            ascolto.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FasceEProgrammaSenzaAccessoSiRileggonoUgualiDopoAverStaccatoIlJs()
        Esegui(
            Sub()
                Using r As New Risposte()
                    Dim js = Pannello()
                    ' Valori Fasce: 20 bands, group 4 without group 3; a price over the limit is held to it.
                    SulDialogo(Of fascejs)(Sub() Clic(js, "cmdModificaFasce"),
                                           Sub(dlg)
                                               Scrivi(dlg, "txtNFasce", "20")
                                               C(Of CheckBox)(dlg, "chkEnableGruppo4").Checked = True
                                               Dim griglia = C(Of DataGridView)(dlg, "grdJsFascePrezzi")
                                               ' Grid columns map to prices as the final assertions
                                               ' show: column 1 is PrezzoContanti, 2 is
                                               ' PrezzoCashless, 4 is PrezzoGruppo4, and the row is
                                               ' the band. For example, cell (1, 19) = 2.5 is read
                                               ' back as ListaPrezzi(19).PrezzoContanti.
                                               griglia(1, 0).Value = 1.5D : griglia(2, 0).Value = 1.2D : griglia(4, 0).Value = 0.9D : griglia(1, 19).Value = 2.5D
                                               griglia.CurrentCell = griglia(2, 1)
                                               griglia.BeginEdit(True)
                                               griglia.EditingControl.Text = "700"
                                               ' Typing into the editing control raises no key
                                               ' events, so the protected OnKeyUp is invoked
                                               ' directly to run the dialog's key handling on
                                               ' "700".
                                               GetType(Control).GetMethod("OnKeyUp", Privato).Invoke(griglia.EditingControl, {New KeyEventArgs(Keys.D0)})
                                               ' 700 is held to 655,00. This is 65500 cents, which
                                               ' still fits in two bytes (at most 65535).
                                               Assert.Equal("655,00", griglia.EditingControl.Text)
                                               griglia.EndEdit()
                                               Clic(dlg, "cmbOK")
                                           End Sub)
                    Assert.Equal("20", Testo(js, "txtNFasce"))
                    Scrivi(js, "txtJsCodice", "BAR01")
                    Scrivi(js, "txtJsMonetaBase", "7")
                    Scrivi(js, "txtTimeOutScelta", "25")
                    Scrivi(js, "txtMaxValueTag", "15,00")
                    C(Of CheckBox)(js, "chkEnableBTUser").Checked = False

                    ' Not logged in: the code's own Yes/No warning; No sends nothing.
                    Dim fasce = Stato("fasce")
                    r.Risposta = DialogResult.No
                    Clic(js, "btnConferma")
                    ' After No nothing is expected to happen, so there is nothing to wait for; a
                    ' fixed pause gives any stray job time to queue commands.
                    Pausa(300)
                    Assert.Contains(r.Testi, Function(m) m.StartsWith("Non hai effettuato l'accesso"))
                    Assert.Equal(0, js.CodaComandiUSB.Count)
                    r.Risposta = DialogResult.Yes
                    Clic(js, "btnConferma")
                    Attendi(Function() r.Testi.Contains("Programmazione completata con successo!"))
                    ' The state line differs from the snapshot only once the device has actually
                    ' taken the bands.
                    Assert.NotEqual(fasce, Stato("fasce"))

                    ' Unplugged, the panel takes the operator code Main gives it; plugged again, it reads back.
                    Dispositivo("unplug js")
                    Attendi(Function() Not js.Enabled)
                    ' While unplugged, the panel is given the operator code the way Main would
                    ' give it, so the reconnect's info read is accepted.
                    js.Gestore = 12345
                    Dispositivo("plug js")
                    Attendi(Function() js.Enabled AndAlso Testo(js, "txtSeriale") <> "" AndAlso Not js.Programming)
                    ' Nuovo resets the fields to defaults (code 12345678, 80 bands), so the values
                    ' asserted after Leggi configurazione can only have come from the device.
                    Clic(js, "cmdNuovo")
                    Assert.Equal({"12345678", "80"}, {Testo(js, "txtJsCodice"), Testo(js, "txtNFasce")})
                    Clic(js, "cmdLeggiConfigurazione")
                    Attendi(Function() r.Testi.Contains("Ricezione dati completata!"))
                    Assert.Equal({"BAR01", "7", "25", "20"}, {Testo(js, "txtJsCodice").Trim(), Testo(js, "txtJsMonetaBase"), Testo(js, "txtTimeOutScelta"), Testo(js, "txtNFasce")})
                    Assert.Equal(15D, CDec(Testo(js, "txtMaxValueTag")))
                    Assert.False(C(Of CheckBox)(js, "chkEnableBTUser").Checked)
                    Dim p = js.ListaPrezzi
                    Assert.True(p.Gruppo4Enabled)
                    ' The 655.0 is the over-limit 700 typed into band 2's cashless cell, read back
                    ' held to the limit.
                    Assert.Equal({1.5, 1.2, 0.9, 655.0, 2.5}, {p.ListaPrezzi(0).PrezzoContanti, p.ListaPrezzi(0).PrezzoCashless, p.ListaPrezzi(0).PrezzoGruppo4, p.ListaPrezzi(1).PrezzoCashless, p.ListaPrezzi(19).PrezzoContanti})
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CambiaCodiceGestoreOltreIlMassimoIntegerEIlJsRispondeAlNuovo()
        Esegui(
            Sub()
                Using r As New Risposte()
                    Dim js = Pannello()
                    SulDialogo(Of Cambiogestore)(Sub() Clic(js, "cmdCambiaGestore"),
                                                 Sub(dlg)
                                                     Scrivi(dlg, "txtCodice", "12345")
                                                     ' 3000000000 is above Integer.MaxValue (2147483647),
                                                     ' so the new code only fits the Long that Gestore
                                                     ' and padre.Gestore hold.
                                                     Scrivi(dlg, "txtNuovo", "3000000000")
                                                     Scrivi(dlg, "txtConferma", "3000000000")
                                                     Clic(dlg, "cmdEsegui")
                                                 End Sub)
                    Attendi(Function() r.Testi.Contains("Cambio gestore completato"))
                    Assert.Equal({3000000000L, 3000000000L}, {js.Gestore, js.padre.Gestore})
                    Scrivi(js, "txtSeriale", "")
                    Clic(js, "cmdLeggiInfo")
                    Attendi(Function() Testo(js, "txtSeriale") = "1981000000000001" AndAlso Not js.Programming)
                    ' The old code is now refused by the device.
                    js.Gestore = 12345
                    Scrivi(js, "txtSeriale", "")
                    Clic(js, "cmdLeggiInfo")
                    Attendi(Function() r.Testi.Contains("Codice gestore errato!") AndAlso Not js.Programming)
                    ' The refused read leaves the serial cleared by the test, showing that no info
                    ' was taken.
                    Assert.Equal("", Testo(js, "txtSeriale"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub FileJscNuovoSalvaApriESalvaConNome()
        Esegui(
            Sub()
                Dim cartella = Path.Combine(Path.GetDirectoryName(Usb), "jsc")
                Directory.CreateDirectory(cartella)
                ' NomeFile is the name the test's Risposte supplies for the file dialogs of Salva,
                ' Apri and Salva con nome.
                Using r As New Risposte With {.NomeFile = Path.Combine(cartella, "a.jsc")}
                    Dim js = Pannello()
                    Clic(js, "cmdNuovo")
                    Scrivi(js, "txtJsCodice", "FILE01")
                    Scrivi(js, "txtTimeOutScelta", "40")
                    js.ListaPrezzi.ListaPrezzi(2).PrezzoCashless = 3.3
                    Clic(js, "cmdSalva")
                    Assert.Equal(r.NomeFile, Testo(js, "lblFileName"))
                    Clic(js, "cmdNuovo")
                    ' After Nuovo, the timeout default is 30 and no file name is shown, which
                    ' differs from the saved 40 and a.jsc, so the Open below has something to
                    ' prove.
                    Assert.Equal({"12345678", "30", ""}, {Testo(js, "txtJsCodice"), Testo(js, "txtTimeOutScelta"), Testo(js, "lblFileName")})
                    Clic(js, "cmdOpen")
                    Assert.Equal({"FILE01", "40", r.NomeFile}, {Testo(js, "txtJsCodice").Trim(), Testo(js, "txtTimeOutScelta"), Testo(js, "lblFileName")})
                    Assert.Equal(3.3, js.ListaPrezzi.ListaPrezzi(2).PrezzoCashless)
                    ' With a file open, Salva writes it again; Salva con nome asks for a new one.
                    Clic(js, "cmdSalva")
                    Assert.Contains("Salvataggio eseguito correttamente!", r.Testi)
                    Dim primo = r.NomeFile
                    r.NomeFile = Path.Combine(cartella, "b.jsc")
                    Clic(js, "cmdSaveas")
                    Assert.Equal(r.NomeFile, Testo(js, "lblFileName"))
                    ' Both files must leave out the operator code and Data. TimeEpoch is removed
                    ' before comparing: Parent is its JProperty, and removing it drops the whole
                    ' key. The rest of Configurazione and ListaPrezzi must then match exactly.
                    Dim a = JObject.Parse(File.ReadAllText(primo)), b = JObject.Parse(File.ReadAllText(r.NomeFile))
                    For Each j In {a, b}
                        Assert.Null(j("Gestore"))
                        Assert.Null(j("Configurazione")("CodiceGestore"))
                        Assert.Null(j("Configurazione")("Data"))
                        j("Configurazione")("TimeEpoch").Parent.Remove()
                    Next
                    Assert.Equal(a("Configurazione").ToString(), b("Configurazione").ToString())
                    Assert.Equal(a("ListaPrezzi").ToString(), b("ListaPrezzi").ToString())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ChiaviTagLeggeImpostaCreditoResettaERifiutaIlTagSenzaLicenza()
        Esegui(
            Sub()
                Using r As New Risposte()
                    Dim js = Pannello("en-us")
                    Dim cartella = Path.Combine(Path.GetDirectoryName(Usb), "tag")
                    Directory.CreateDirectory(cartella)
                    ' A tag file whose serial, 305419896, is &H12345678, and whose profile is 0.
                    File.WriteAllText(Path.Combine(cartella, "senzalicenza.txt"), "seriale=305419896" & vbLf & "profilo=0" & vbLf)
                    Dispositivo("tag " & Path.Combine(cartella, "nuovo.txt"))
                    Dim stato As Func(Of KeyManager, String) = Function(km) Testo(km, "txtStatoOperazione")
                    SulDialogo(Of KeyManager)(
                        Sub() Clic(js, "cmdKeyManager"),
                        Sub(km)
                            ' The key manager has to report an active token before its buttons are
                            ' driven.
                            Attendi(Function() km.ActiveToken > 0)
                            Dim testi As New ResourceManager("DorveNia.en-us.js", GetType(Js).Assembly) With {.IgnoreCase = True}
                            Assert.Equal(testi.GetString("cmdLeggiChiave"), Testo(km, "cmdLeggiChiave"))
                            Clic(km, "cmdLeggiChiave")
                            Attendi(Function() Testo(km, "txtTipoTag") = "VERGINE")
                            Clic(km, "cmdCreaChiaveUtente")
                            Attendi(Function() stato(km) = "Operazione eseguita")
                            Clic(km, "cmdLeggiChiave")
                            Attendi(Function() Testo(km, "txtTipoTag") = "UTENTE")
                            Scrivi(km, "txtJsGruppoChiave", "3")
                            Scrivi(km, "txtCredito", "12,50")
                            Clic(km, "cmdImpostaCreditoChiave")
                            ' A credit of 12,50 is written to the tag as 1250, in cents.
                            Attendi(Function() File.ReadAllText(Path.Combine(cartella, "nuovo.txt")).Contains("credito=1250"))
                            Scrivi(km, "txtCredito", "")
                            Clic(km, "cmdLeggiChiave")
                            Attendi(Function() Testo(km, "txtCredito") = "12,50")
                            Assert.Equal("3", Testo(km, "txtJsGruppoChiave"))
                            Clic(km, "cmdResetChiave")
                            Attendi(Function() stato(km) = "Operazione eseguita")
                            Clic(km, "cmdLeggiChiave")
                            Attendi(Function() Testo(km, "txtTipoTag") = "VERGINE")
                            ' A tag without licence: no licence to give (nobody logged in), so no user tag.
                            Dispositivo("tag " & Path.Combine(cartella, "senzalicenza.txt"))
                            Clic(km, "cmdLeggiChiave")
                            Attendi(Function() stato(km).StartsWith("Chiave/Tag non utilizzabile"))
                            ' Serial 305419896 (&H12345678) is shown with its bytes in reverse
                            ' order: 78 56 34 12.
                            Assert.Equal("78563412", Testo(km, "txtSeriale"))
                            Assert.False(C(Of Button)(km, "cmdCreaChiaveUtente").Enabled)
                            km.Close()
                        End Sub)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AnnullaFermaLaProgrammazioneInCorso()
        Esegui(
            Sub()
                Using r As New Risposte()
                    Dim js = Pannello()
                    js.ListaPrezzi = New TabellaPrezzi(150, 2, True, True)
                    Scrivi(js, "txtNFasce", "150")
                    Dim fasce = Stato("fasce")
                    Clic(js, "btnConferma")
                    ' Right after the click the queue holds the whole job. Waiting until more than
                    ' five commands have left it means Annulla lands mid-run, not before the first
                    ' command or after the last.
                    Dim totale = js.CodaComandiUSB.Count
                    Attendi(Function() js.CodaComandiUSB.Count < totale - 5)
                    Clic(js, "btnAnnulla")
                    Attendi(Function() js.CodaComandiUSB.Count = 0 AndAlso Not js.Programming AndAlso Not C(Of Panel)(js, "pnlAlertProgramming").Visible)
                    Assert.DoesNotContain("Programmazione completata con successo!", r.Testi)
                    ' An unchanged band state shows that the commands already sent did not apply
                    ' the new bands.
                    Assert.Equal(fasce, Stato("fasce"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub TrameDa64ByteConDatiA54ByteSommaRisposteEListaPrezzi()
        ' 120 bytes of data: three 64-byte packets (54 + 54 + 12), each with its own sum of the data.
        Dim cmd As New JsUsbDataCommand With {.Code = 59, .SubCommand = 255, .DataLen = 120}
        ' The data bytes are 1 to 120, so each packet's sum can be computed from a plain range.
        For i = 0 To 119 : cmd.Data(i) = CByte(i + 1) : Next
        Dim pacchetti = cmd.GetComando()
        Assert.Equal(3, pacchetti.Count)
        For n = 0 To 2
            Dim p = pacchetti(n), lung = If(n < 2, 54, 12), dati = Enumerable.Range(n * 54 + 1, lung)
            Assert.Equal(64, p.Length)
            ' Header as asserted: code, 0, packet number from 1, subcommand, 0, packet count 3, 0,
            ' data length, then the data's sum as high and low byte. The sums are: 1..54 gives
            ' 1485 (5, 205); 55..108 gives 4401 (17, 49); 109..120 gives 1374 (5, 94).
            Assert.Equal({59, 0, n + 1, 255, 0, 3, 0, lung, dati.Sum() >> 8, dati.Sum() And 255}, p.Take(10).Select(Function(b) CInt(b)))
            Assert.Equal(dati.Select(Function(v) CByte(v)), p.Skip(10).Take(lung))
        Next
        ' A command with no data is sent as one packet: packet 1 of 1, length 0, sum 0.
        Assert.Equal({66, 0, 1, 0, 0, 1, 0, 0, 0, 0}, New JsConfigEnd().GetComando().Single().Take(10).Select(Function(b) CInt(b)))
        ' An operator code above Integer's range travels as 4 bytes, big-endian.
        Assert.Equal({&HB2, &HD0, &H5E, 0}, New JsUSBGetInfo(3000000000L).GetComando().Single().Skip(10).Take(4).Select(Function(b) CInt(b)))

        ' A reply's code is its command's plus 112.
        For Each campo In GetType(JsUSBEnum.Command).GetFields().Where(Function(f) GetType(JsUSBEnum.CommandResponse).GetField(f.Name) IsNot Nothing)
            ' Only names found in both enums are checked, so a command with no reply, or a reply
            ' with no command, is skipped.
            Assert.Equal(CInt(campo.GetValue(Nothing)) + 112, CInt(GetType(JsUSBEnum.CommandResponse).GetField(campo.Name).GetValue(Nothing)))
        Next

        ' Price table: code, 0, date, then per group and band: type, band - 1, cents (BE); group 4
        ' without group 3 follows group 2.
        Dim t As New TabellaPrezzi(2, 2, False, True)
        t.ListaPrezzi(0).PrezzoContanti = 1.5 : t.ListaPrezzi(1).PrezzoCashless = 2 : t.ListaPrezzi(1).PrezzoGruppo4 = 655
        Dim data = New DateTime(2024, 1, 2, 3, 4, 5, DateTimeKind.Utc)
        ' Band count 2 and group 4 enabled without group 3, with operator code 3000000000 and a
        ' fixed UTC date, so every byte of the single command is known.
        Dim lista = New JsUsbComandoListaPrezzi(False, t, New Globalization.CultureInfo("it-it"), 3000000000L, data).GetListaComandi().Single()
        ' The expected date bytes come from the same utility helpers the command uses, so the test
        ' fixes their position but not their encoding.
        Dim epoca = utility.GetBytes(4, utility.GetIntUTCDate(data), True)
        Assert.Equal(36, lista.DataLen)
        ' The 36 bytes are: 4 bytes of operator code (3000000000 = &HB2D05E00), 4 zero bytes, 4
        ' date bytes, then 3 groups × 2 bands × 4 bytes. So 1.5 in group 1 band 1 is 1, 0, 0, 150,
        ' and 2 in group 2 band 2 is 2, 1, 0, 200. 655 in group 4 band 2 is 65500 cents = &HFFDC,
        ' the same bytes the test finds in every slot it leaves unset.
        Assert.Equal(New Byte() {&HB2, &HD0, &H5E, 0, 0, 0, 0, 0}.Concat(epoca).Concat(New Byte() {
                     1, 0, 0, 150, 1, 1, &HFF, &HDC, 2, 0, &HFF, &HDC, 2, 1, 0, 200, 4, 0, &HFF, &HDC, 4, 1, &HFF, &HDC}),
                     lista.Data.Take(36))
    End Sub
End Class
