''' <summary>
''' The two portal logins: the panels' buttons open the real Server dialog, which logs in at the
''' SOAP stand-in (stubs/SoapServer, started in process by FinestreUI) with the accounts of its
''' accounts.xml.
''' </summary>
<Collection("UI")>
Public Class ServerTests
    ''' <summary>
    ''' Clicks the panel's button; while the Server dialog it opens is up, logs in with utente and
    ''' password, then closes it with OK. Returns the message box text (or Nothing) and the dialog's
    ''' name, surname and company.
    ''' </summary>
    Private Shared Function Accedi(pannello As Control, pulsante As String, utente As String, password As String) As String()
        Dim esito As String() = Nothing
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim dlg = Application.OpenForms.OfType(Of Server)().FirstOrDefault(Function(f) f.Visible)
                                   If dlg Is Nothing Then Return
                                   t.Stop()
                                   C(Of TextBox)(dlg, "txtUsername").Text = utente
                                   C(Of TextBox)(dlg, "txtPassword").Text = password
                                   Dim msg = Messaggio(Sub() C(Of Button)(dlg, "cmdCaricaConfigurazione").PerformClick())
                                   esito = {msg}.Concat({"txtNome", "txtCognome", "txtAzienda"}.Select(Function(n) C(Of TextBox)(dlg, n).Text)).ToArray()
                                   C(Of Button)(dlg, "cmbOK").PerformClick()
                               End Sub
            t.Start()
            ' The button's Click event, as a click raises it (the panel is not on screen).
            Clic(C(Of Button)(pannello, pulsante))
        End Using
        Return esito
    End Function

    <Fact>
    Public Sub CydetroAccediCaricaUtenteENumeriDelServizio()
        Esegui(
            Sub()
                Dim cy As New Cydetro(12345, "it-it")   ' no device read yet: VersioneFW = ""
                Assert.Equal({Nothing, "MARIO", "ROSSI", "BAR CENTRALE ROSSI"}, Accedi(cy, "cmdAccedi", "mrossi", "Caffe2024"))
                Assert.Equal(101, Main.utente.IdUtente)
                Assert.Equal({"3201000001", "+39", "3201000010", "3201000000", "3201000200", "3201000300"},
                             {cy.MyCydetro.NumeroRicarica, cy.MyCydetro.PrefissoRicarica, cy.MyCydetro.NumeroRicarica10_Server, cy.MyCydetro.NumeroAzzera, cy.MyCydetro.NumeroAck, cy.MyCydetro.NumeroStat})
                ' The SMS number goes to the user; firmware not known to be new enough gets none.
                Assert.Equal("3201000400", Main.utente.NumeroSMS)
                Assert.Equal("", cy.MyCydetro.NumeroSottoscorta)
            End Sub)
    End Sub

    <Fact>
    Public Sub CydetroPasswordErrataMostraIlMessaggioDelDialogoNellaSuaLingua()
        Esegui(
            Sub()
                Main.utente = Nothing   ' else the dialog logs in again with the account of an earlier login
                Dim cy As New Cydetro(12345, "en-us")
                Dim testi As New ResourceManager("DorveNia.en-us", GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal({testi.GetString("user_pass_ko"), "", "", ""}, Accedi(cy, "cmdAccedi", "mrossi", "Caffe2025"))
                Assert.Null(Main.utente)
                Assert.Equal("", cy.MyCydetro.NumeroRicarica10_Server)
            End Sub)
    End Sub

    <Fact>
    Public Sub JsAccediMostraAziendaESegnaUtenteCollegato()
        Esegui(
            Sub()
                Dim js As New Js(12345, "it-it")
                Assert.Equal({Nothing, "Laura", "Bianchi", "Lavanderia Self Bianchi"}, Accedi(js, "cmdAccediJs", "lbianchi", "Lavanderia!7"))
                Assert.Equal("Lavanderia Self", C(Of TextBox)(js, "txtNomeGestore").Text)
                Assert.Equal("lbianchi", js.UtenteJsLogged.UtenteLoggato.UserName)
                Assert.Same(js.UtenteJsLogged.UtenteLoggato, Main.utente_js)   ' read by the Js firmware check
                Dim testi As New ResourceManager("DorveNia.it-it", GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal(testi.GetString("toolTipUtenteJs_connesso"), js.ToolTipUtenteJs.GetToolTip(C(Of PictureBox)(js, "imgUser")))
            End Sub)
    End Sub

    <Fact>
    Public Sub JsPasswordErrataRifiutata()
        Esegui(
            Sub()
                Dim js As New Js(12345, "it-it")
                Dim esito = Accedi(js, "cmdAccediJs", "lbianchi", "Lavanderia!8")
                Assert.NotNull(esito(0))
                Assert.Equal({"", "", ""}, esito.Skip(1))
                Assert.Null(js.UtenteJsLogged)
                Assert.Null(Main.utente_js)
                Assert.Equal("", C(Of TextBox)(js, "txtNomeGestore").Text)
            End Sub)
    End Sub
End Class
