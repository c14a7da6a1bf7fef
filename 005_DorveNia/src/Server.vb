''' <summary>
''' Login dialog for one of two services, chosen by isJS. ActionFor must hold a Cydetro form when isJS
''' is False and a Js form when it is True, or the DirectCast calls below throw
''' InvalidCastException.
''' </summary>
Public Class Server
    Public Property username As String = ""
    Public Property password As String = ""
    Public ActionFor As Object
    Public ActionForName As String
    Private bj As widuserver.easy
    Private ServerJS As jspayservices.user
    ''' <summary>
    ''' Read once in Server_Load to pick the resource set, so changing it after the form has loaded
    ''' does not change the strings already shown.
    ''' </summary>
    Public Property culture As String = "it-it"
    ''' <summary>
    ''' Stays Nothing until Server_Load runs LocalizeIT; every caption and message box in the login
    ''' and service-loading code reads from it, so those routines must not run before the form
    ''' loads.
    ''' </summary>
    Public cult As Resources.ResourceManager
    Private _isJS As Boolean = False
    Public Property isJS() As Boolean
        Get
            Return _isJS
        End Get
        Set(ByVal value As Boolean)
            _isJS = value
        End Set
    End Property

    ''' <summary>
    ''' Fixes the mode before loading, since each run of CaricaConfigurazione reads isJS to choose
    ''' which service to call and which form type ActionFor is cast to.
    ''' </summary>
    Sub New(ByVal DatiJs As Boolean)


        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        isJS = DatiJs

    End Sub

    ''' <summary>
    ''' Runs one login attempt from the trimmed textboxes and pushes the outcome to three places:
    ''' this dialog's info fields, the ActionFor form and the shared Main user. The OK button is
    ''' disabled while the attempt runs. Every normal return re-enables it, whether through an early
    ''' Exit Sub on failure or through the final statement.
    ''' </summary>
    Private Sub CaricaConfigurazione()
        cmbOK.Enabled = False
        Dim sJSON As String
        ' Only the JS branch uses these two; DataResponse is replaced by the deserialized reply.
        Dim MyLoginData As New LoginData
        Dim DataResponse As New LoggedGestore
        If Not isJS Then

            Try

                ' A Nothing result is treated below as wrong credentials, while an exception is
                ' treated as the server being unreachable.
                Main.utente = bj.Login(txtUsername.Text.Trim, txtPassword.Text.Trim)

            Catch ex As Exception
                Main.utente = Nothing
                MessageBox.Show(cult.GetString("server_ko") & vbCrLf & cult.GetString("verificare_internet"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                DirectCast(ActionFor, Cydetro).imgUser.Image = My.Resources.user_nl
                cmbOK.Enabled = True
                ' Clears the info fields and shows the editdelete icon, so a failed attempt leaves
                ' no values from an earlier login on screen.
                PulisciDati()
                Exit Sub
            End Try

            ' Rejected credentials do not exit early, so execution falls through to the final
            ' statement that re-enables OK.
            If IsNothing(Main.utente) Then
                DirectCast(ActionFor, Cydetro).imgUser.Image = My.Resources.user_nl
                MessageBox.Show(cult.GetString("user_pass_ko"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                PulisciDati()

            Else
                DirectCast(ActionFor, Cydetro).imgUser.Image = My.Resources.user_fw
                ' ScriviDati and CaricaServiziServer both read Main.utente, so they can run only
                ' in this branch, where it is known to be non-null.
                ScriviDati()
                CaricaServiziServer()
            End If
        Else
            Try

                ' The request carries Main.culture, not this form's culture property, so the two
                ' can differ.
                MyLoginData.culture = Main.culture
                MyLoginData.Username = txtUsername.Text.Trim
                MyLoginData.Password = txtPassword.Text.Trim
                sJSON = Newtonsoft.Json.JsonConvert.SerializeObject(MyLoginData)
                ' The login data is serialized to JSON, sent as a string to logingestore, and the
                ' string reply is deserialized into LoggedGestore. Any exception on that path is
                ' shown as a connection failure.
                DataResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of LoggedGestore)(ServerJS.logingestore(sJSON))

            Catch ex As Exception
                Main.utente_js = Nothing
                MessageBox.Show(cult.GetString("server_ko") & vbCrLf & cult.GetString("verificare_internet"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                DirectCast(ActionFor, Js).imgUser.Image = My.Resources.user_nl
                DirectCast(ActionFor, Js).ToolTipUtenteJs.SetToolTip(DirectCast(ActionFor, Js).imgUser, cult.GetString("toolTipUtenteJs_disconnesso"))
                DirectCast(ActionFor, Js).ToolTipUtenteJs.ToolTipTitle = cult.GetString("toolTipUtenteJs_disconnesso")
                DirectCast(ActionFor, Js).UtenteJsLogged = Nothing
                DirectCast(ActionFor, Js).txtNomeGestore.Text = ""
                cmbOK.Enabled = True
                PulisciDati()
                Exit Sub
            End Try

            ' A reply that deserializes to Nothing, such as a JSON null, is handled exactly like
            ' an unreachable server.
            If IsNothing(DataResponse) Then
                Main.utente_js = Nothing
                MessageBox.Show(cult.GetString("server_ko") & vbCrLf & cult.GetString("verificare_internet"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                DirectCast(ActionFor, Js).imgUser.Image = My.Resources.user_nl
                DirectCast(ActionFor, Js).ToolTipUtenteJs.SetToolTip(DirectCast(ActionFor, Js).imgUser, cult.GetString("toolTipUtenteJs_disconnesso"))
                DirectCast(ActionFor, Js).ToolTipUtenteJs.ToolTipTitle = cult.GetString("toolTipUtenteJs_disconnesso")
                DirectCast(ActionFor, Js).UtenteJsLogged = Nothing
                DirectCast(ActionFor, Js).txtNomeGestore.Text = ""
                cmbOK.Enabled = True
                PulisciDati()
                Exit Sub
            End If

            ' Only AccessoConsentito counts as a successful login. Any other status shows the
            ' server's own Description and Title and clears the JS user state.
            Select Case DataResponse.StatuscodeLoggedUser
                Case StatusCodes.LoggedUser.AccessoConsentito
                    DirectCast(ActionFor, Js).imgUser.Image = My.Resources.user_fw
                    ' The company name is copied into the user object before that object is
                    ' published to Main.utente_js, so the shared user carries it too.
                    DataResponse.UtenteLoggato.NomeAzienda = DataResponse.NomeAzienda
                    ' Must come before ScriviDatiJS, which reads the first and last names back
                    ' through ActionFor's UtenteJsLogged.
                    DirectCast(ActionFor, Js).UtenteJsLogged = DataResponse
                    Main.utente_js = DataResponse.UtenteLoggato


                    DirectCast(ActionFor, Js).ToolTipUtenteJs.SetToolTip(DirectCast(ActionFor, Js).imgUser, cult.GetString("toolTipUtenteJs_connesso"))
                    DirectCast(ActionFor, Js).ToolTipUtenteJs.ToolTipTitle = cult.GetString("toolTipUtenteJs_connesso")


                    ' Keeps the displayed name at exactly 15 characters. An 18-character name is
                    ' cut to its first 15, and "Rossi" becomes "Rossi" followed by 10 spaces.
                    If DataResponse.NomeAzienda.Length >= 15 Then
                        DirectCast(ActionFor, Js).txtNomeGestore.Text = DataResponse.NomeAzienda.Substring(0, 15).PadRight(15)
                    Else
                        DirectCast(ActionFor, Js).txtNomeGestore.Text = DataResponse.NomeAzienda.PadRight(15)
                    End If
                    ScriviDatiJS(DataResponse)
                Case Else
                    Main.utente_js = Nothing
                    MessageBox.Show(DataResponse.Description, DataResponse.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    DirectCast(ActionFor, Js).UtenteJsLogged = Nothing
                    DirectCast(ActionFor, Js).imgUser.Image = My.Resources.user_nl
                    DirectCast(ActionFor, Js).ToolTipUtenteJs.SetToolTip(DirectCast(ActionFor, Js).imgUser, cult.GetString("toolTipUtenteJs_disconnesso"))
                    DirectCast(ActionFor, Js).ToolTipUtenteJs.ToolTipTitle = cult.GetString("toolTipUtenteJs_disconnesso")
                    DirectCast(ActionFor, Js).txtNomeGestore.Text = ""
                    cmbOK.Enabled = True
                    PulisciDati()
                    Exit Sub
            End Select
        End If
        ' Reached after a successful login in either mode, and after rejected credentials in
        ' non-JS mode.
        cmbOK.Enabled = True
    End Sub

    Private Sub cmdCaricaConfigurazione_Click(sender As Object, e As EventArgs) Handles cmdCaricaConfigurazione.Click
        CaricaConfigurazione()
    End Sub

    ''' <summary>
    ''' Shows the logged-in user's fields in upper case. The device count is turned into text with
    ''' CStr before UCase, which leaves the digits unchanged.
    ''' </summary>
    Private Sub ScriviDati()
        txtNome.Text = UCase(Main.utente.Nome)
        txtCognome.Text = UCase(Main.utente.Cognome)
        txtAzienda.Text = UCase(Main.utente.NomeAzienda)
        txtNDevice.Text = UCase(CStr(Main.utente.NumeroDevice))
        pctConfigurazione.Image = My.Resources.apply
    End Sub
    ''' <summary>
    ''' Takes the names from ActionFor's UtenteJsLogged but the company and device count from the
    ''' parameter. In the only call shown, both refer to the same reply. Unlike ScriviDati, it does
    ''' not convert values to upper case.
    ''' </summary>
    Private Sub ScriviDatiJS(ResponseJs As LoggedGestore)
        txtNome.Text = DirectCast(ActionFor, Js).UtenteJsLogged.UtenteLoggato.Nome
        txtCognome.Text = DirectCast(ActionFor, Js).UtenteJsLogged.UtenteLoggato.Cognome
        txtAzienda.Text = ResponseJs.NomeAzienda
        txtNDevice.Text = CStr(ResponseJs.DeviceCount)
        pctConfigurazione.Image = My.Resources.apply
    End Sub
    Private Sub PulisciDati()
        txtNome.Text = ""
        txtCognome.Text = ""
        txtAzienda.Text = ""
        txtNDevice.Text = ""
        pctConfigurazione.Image = My.Resources.editdelete
    End Sub
    ''' <summary>
    ''' Sets the UI culture of the whole current thread, not just this form. A culture name that
    ''' CultureInfo does not recognise throws.
    ''' </summary>
    Private Sub LocalizeIT(ByVal culture As String)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The resource name comes from the culture, so "it-it" gives "DorveNia.it-it". IgnoreCase
        ' lets keys match regardless of letter case.
        cult = New Resources.ResourceManager("DorveNia." & culture, GetType(Server).Assembly)
        cult.IgnoreCase = True
        ' Must come after cult is assigned, because every caption it sets is read from cult.
        CaricaLingua()
    End Sub

    ''' <summary>
    ''' Fills every visible caption from the resource set. GetString returns Nothing for a missing
    ''' key, which leaves that control's text empty.
    ''' </summary>
    Private Sub CaricaLingua()
        grpServerLogin.Text = cult.GetString("grpServerLogin")
        lblUsername.Text = cult.GetString("username")
        lblPassword.Text = cult.GetString("password")
        cmdCaricaConfigurazione.Text = cult.GetString("carica")
        grpInfoUtente.Text = cult.GetString("grpInfoUtente")
        Label3.Text = cult.GetString("Nome")
        Label4.Text = cult.GetString("Cognome")
        Label5.Text = cult.GetString("Azienda")
        Label6.Text = cult.GetString("device_gestiti")
        cmbOK.Text = cult.GetString("ok")
    End Sub

    ''' <summary>
    ''' The order matters. Localization comes first because an automatic login shows messages read
    ''' from cult, and both service clients get their auth headers before that login can call them.
    ''' </summary>
    Private Sub Server_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LocalizeIT(culture)
        bj = New widuserver.easy

        Dim sv As New widuserver.ServiceAuthHeader
        sv.username = Declaration.ServiceValidation_username
        sv.password = Declaration.ServiceValidation_password

        bj.ServiceAuthHeaderValue = sv

        'servizio js
        ServerJS = New jspayservices.user

        Dim svjs As New jspayservices.ServiceAuthHeader
        svjs.username = Declaration.ServiceValidation_usernameJS
        svjs.password = Declaration.ServiceValidation_passwordJS

        ServerJS.ServiceAuthHeaderValue = svjs

        ' A caller that sets username (and password) before showing the form gets an immediate
        ' login without clicking the button.
        If username.Length > 0 Then
            txtUsername.Text = username
            txtPassword.Text = password
            CaricaConfigurazione()
        End If
    End Sub

    ''' <summary>
    ''' Runs only after a non-JS login has succeeded. It asks for the services of Main.utente's
    ''' IdUtente and reads the first table row by row. Each row's identifier picks which number and
    ''' prefix pair is written, both to the Cydetro form's MyCydetro and to Main.utente. Rows with
    ''' unrecognised identifiers are ignored. If an identifier appears twice, the later row
    ''' overwrites the earlier one.
    ''' </summary>
    Private Sub CaricaServiziServer()
        Dim myds As New DataSet
        Try
            myds = bj.GetServiziServer(CInt(Main.utente.IdUtente))
        Catch ex As Exception
            MessageBox.Show(cult.GetString("server_ko") & vbCrLf & cult.GetString("verificare_internet"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a failed call, only NumeroRicarica10_Server is cleared; every other stored number
            ' keeps its previous value.
            Main.utente.NumeroRicarica10_Server = ""
            Exit Sub
        End Try

        If Not IsNothing(myds) Then
            Dim numero As String
            Dim prefisso As String

            For i As Integer = 0 To myds.Tables(0).Rows.Count - 1
                numero = myds.Tables(0).Rows(i).Item("NumeroVOIP").ToString.Trim
                ' When the user's UsaPrefissoServiziServer is False, every pair gets an empty
                ' prefix, whatever the row holds.
                If Main.utente.UsaPrefissoServiziServer Then
                    prefisso = myds.Tables(0).Rows(i).Item("Prefisso").ToString.Trim
                Else
                    prefisso = ""
                End If
                ' The identifier is trimmed and then compared against the fixed cases, so " +5 "
                ' matches "+5".
                Select Case myds.Tables(0).Rows(i).Item("identificativo").ToString.Trim
                    Case "+1"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroRicarica = numero
                        Main.utente.NumeroRicarica = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoRicarica = prefisso
                        Main.utente.PrefissoRicarica = prefisso
                    Case "+5"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroRicarica5_Server = numero
                        Main.utente.NumeroRicarica5_Server = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoRicarica5_Server = prefisso
                        Main.utente.PrefissoRicarica5_Server = prefisso
                    Case "+10"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroRicarica10_Server = numero
                        Main.utente.NumeroRicarica10_Server = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoRicarica10_Server = prefisso
                        Main.utente.PrefissoRicarica10_Server = prefisso
                    Case "+50"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroRicarica50_Server = numero
                        Main.utente.NumeroRicarica50_Server = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoRicarica50_Server = prefisso
                        Main.utente.PrefissoRicarica50_Server = prefisso
                    Case "+100"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroRicarica100_Server = numero
                        Main.utente.NumeroRicarica100_Server = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoRicarica100_Server = prefisso
                        Main.utente.PrefissoRicarica100_Server = prefisso
                    Case "=0"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroAzzera = numero
                        Main.utente.NumeroAzzera = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoAzzera = prefisso
                        Main.utente.PrefissoAzzera = prefisso
                    Case "ACK"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroAck = numero
                        Main.utente.NumeroAck = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoAck = prefisso
                        Main.utente.PrefissoAck = prefisso
                    Case "STAT1"
                        DirectCast(ActionFor, Cydetro).MyCydetro.NumeroStat = numero
                        Main.utente.NumeroStat = numero
                        DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoStat = prefisso
                        Main.utente.PrefissoStat = prefisso
                    Case "SMS"
                        ' An empty firmware version is replaced by "0.0" so the Version
                        ' constructor gets a parseable value. Main.utente always records the SMS
                        ' pair, but the device gets it as its Sottoscorta number only when its
                        ' firmware is at least MinimumNoAutonomoVersion; otherwise both fields are
                        ' blanked.
                        Dim verwidu As New Version(If(DirectCast(ActionFor, Cydetro).MyCydetro.VersioneFW = "", "0.0", DirectCast(ActionFor, Cydetro).MyCydetro.VersioneFW))
                        Main.utente.NumeroSMS = numero
                        Main.utente.PrefissoSMS = prefisso
                        If verwidu >= Declaration.MinimumNoAutonomoVersion() Then
                            DirectCast(ActionFor, Cydetro).MyCydetro.NumeroSottoscorta = numero
                            DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoSottoscorta = prefisso
                        Else  'Vecchio  protocollo sms
                            DirectCast(ActionFor, Cydetro).MyCydetro.NumeroSottoscorta = ""
                            DirectCast(ActionFor, Cydetro).MyCydetro.PrefissoSottoscorta = ""
                        End If

                End Select
            Next
        Else
            ' A Nothing result here is shown with the servizio_ko message, not the server_ko
            ' message used when the call throws.
            MessageBox.Show(cult.GetString("servizio_ko") & vbCrLf & cult.GetString("verificare_internet"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Login results have already been written to ActionFor and Main, so closing the dialog applies
    ''' nothing further.
    ''' </summary>
    Private Sub cmbOK_Click(sender As Object, e As EventArgs) Handles cmbOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as New(False): the dialog uses the non-JS service, and ActionFor must then be a Cydetro
    ''' form.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Me.isJS = False

    End Sub
End Class
