''' <summary>
''' The two portal logins: the panels' buttons open the real Server dialog, which logs in at the
''' SOAP stand-in (stubs/SoapServer, in process on the port of app.config) with the accounts of its
''' accounts.xml.
''' </summary>
Public Class ServerTests
    Private Shared ReadOnly Servizi As SoapServer.StandInServer = AvviaServizi()

    ''' <summary>
    ''' Starts the stand-in and gives the program's settings the service URLs of the tests' own
    ''' config file (app.config): Mono's settings provider reads only the entry assembly's config,
    ''' and the test domain has no entry assembly. When another run of these tests holds that port,
    ''' a free one is used.
    ''' </summary>
    Private Shared Function AvviaServizi() As SoapServer.StandInServer
        Dim impostazioni = CType(GetType(Main).Assembly.GetType("DorveNia.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
        Dim voci = CType(Configuration.ConfigurationManager.GetSection("applicationSettings/DorveNia.My.MySettings"), Configuration.ClientSettingsSection).Settings.Cast(Of Configuration.SettingElement)().ToList()
        Dim porta = New Uri(voci(0).Value.ValueXml.InnerText).Port
        Dim dati = Path.Combine(Path.GetTempPath(), "ServerTests_" & Guid.NewGuid().ToString("N"))
        Dim s As New SoapServer.StandInServer(porta, Nothing, dati)
        Try
            s.Start()
        Catch ex As Exception
            Dim libera As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            libera.Start()
            porta = CType(libera.LocalEndpoint, Net.IPEndPoint).Port
            libera.Stop()
            s = New SoapServer.StandInServer(porta, Nothing, dati)
            s.Start()
        End Try
        For Each voce In voci
            impostazioni(voce.Name) = New UriBuilder(voce.Value.ValueXml.InnerText) With {.Port = porta}.Uri.ToString()
        Next
        Return s
    End Function

    ''' <summary>
    ''' Clicks the panel's button; while the Server dialog it opens is up, logs in with utente and
    ''' password, then closes it with OK. Returns the message box text (or Nothing) and the dialog's
    ''' name, surname and company.
    ''' </summary>
    Private Shared Function Accedi(pannello As Control, pulsante As String, utente As String, password As String) As String()
        Dim esito As String() = Nothing
        Assert.NotNull(Servizi)
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim dlg = Application.OpenForms.OfType(Of Server)().FirstOrDefault(Function(f) f.Visible)
                                   If dlg Is Nothing Then Return
                                   t.Stop()
                                   FinestreUI.Controllo(Of TextBox)(dlg, "txtUsername").Text = utente
                                   FinestreUI.Controllo(Of TextBox)(dlg, "txtPassword").Text = password
                                   Dim msg = FinestreUI.Messaggio(Sub() FinestreUI.Controllo(Of Button)(dlg, "cmdCaricaConfigurazione").PerformClick())
                                   esito = {msg}.Concat({"txtNome", "txtCognome", "txtAzienda"}.Select(Function(n) FinestreUI.Controllo(Of TextBox)(dlg, n).Text)).ToArray()
                                   FinestreUI.Controllo(Of Button)(dlg, "cmbOK").PerformClick()
                               End Sub
            t.Start()
            ' The button's Click event, as a click raises it (the panel is not on screen).
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FinestreUI.Controllo(Of Button)(pannello, pulsante), {EventArgs.Empty})
        End Using
        Return esito
    End Function

    <Fact>
    Public Sub CydetroAccediCaricaUtenteENumeriDelServizio()
        FinestreUI.Esegui(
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
        FinestreUI.Esegui(
            Sub()
                Dim cy As New Cydetro(12345, "en-us")
                Dim testi As New ResourceManager("DorveNia.en-us", GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal({testi.GetString("user_pass_ko"), "", "", ""}, Accedi(cy, "cmdAccedi", "mrossi", "Caffe2025"))
                Assert.Null(Main.utente)
                Assert.Equal("", cy.MyCydetro.NumeroRicarica10_Server)
            End Sub)
    End Sub

    <Fact>
    Public Sub JsAccediMostraAziendaESegnaUtenteCollegato()
        FinestreUI.Esegui(
            Sub()
                Dim js As New Js(12345, "it-it")
                Assert.Equal({Nothing, "Laura", "Bianchi", "Lavanderia Self Bianchi"}, Accedi(js, "cmdAccediJs", "lbianchi", "Lavanderia!7"))
                Assert.Equal("Lavanderia Self", FinestreUI.Controllo(Of TextBox)(js, "txtNomeGestore").Text)
                Assert.Equal("lbianchi", js.UtenteJsLogged.UtenteLoggato.UserName)
                Assert.Same(js.UtenteJsLogged.UtenteLoggato, Main.utente_js)   ' read by the Js firmware check
                Dim testi As New ResourceManager("DorveNia.it-it", GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal(testi.GetString("toolTipUtenteJs_connesso"), js.ToolTipUtenteJs.GetToolTip(FinestreUI.Controllo(Of PictureBox)(js, "imgUser")))
            End Sub)
    End Sub

    <Fact>
    Public Sub JsPasswordErrataRifiutata()
        FinestreUI.Esegui(
            Sub()
                Dim js As New Js(12345, "it-it")
                Dim esito = Accedi(js, "cmdAccediJs", "lbianchi", "Lavanderia!8")
                Assert.NotNull(esito(0))
                Assert.Equal({"", "", ""}, esito.Skip(1))
                Assert.Null(js.UtenteJsLogged)
                Assert.Null(Main.utente_js)
                Assert.Equal("", FinestreUI.Controllo(Of TextBox)(js, "txtNomeGestore").Text)
            End Sub)
    End Sub
End Class
