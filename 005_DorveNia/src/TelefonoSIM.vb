''' <summary>
''' Lets the user enter or confirm a SIM phone number and its international prefix for a caller,
''' which the code always casts to Cydetro and whose MyCydetro holds the result. On load the form
''' localizes itself from the culture passed to the constructor and fills the number box. It then
''' fills the prefix combo, which is locked to "+39" for some models. Confirm checks the number with
''' the web service and writes number and prefix back to MyCydetro only when the service reports no
''' conflict. Cancel clears the stored number and resets the prefix to "0"; both buttons close the
''' form.
''' </summary>
Public Class TelefonoSIM
    Private _caller As Object
    Private _CallerName As String
    Private _Telefono As String
    Private _prefisso As String
    Public esito As Boolean = False
    Private _culture As String = "it-it"
    Public Property culture() As String
        Get
            culture = _culture
        End Get
        Set(ByVal value As String)
            _culture = value
        End Set
    End Property
    Sub New()
        InitializeComponent()
    End Sub
    Sub New(ByVal caller As Object, ByVal callername As String, ByVal Telefono As String, ByVal prefisso As String, ByVal Lingua As String)
        InitializeComponent()
        _caller = caller
        _CallerName = callername
        _Telefono = Telefono
        _prefisso = prefisso
        ' The culture is only stored here and applied at Load, so it must be set before the form
        ' is shown.
        Me.culture = Lingua
    End Sub

#Region "Properties"

#Region "Localize"
    Public cult As Resources.ResourceManager
    Private Sub LocalizeIT(ByVal culture As String)
        ' This changes the UI culture of the whole thread, not only this form. The resource base
        ' name is built from the culture, e.g. "it-it" gives "DorveNia.it-it".
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The ResourceManager is kept in cult because the click handlers read their message texts
        ' from it after Load.
        cult = New System.Resources.ResourceManager("DorveNia." & culture, GetType(TelefonoSIM).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    Private Sub CaricaLingua()
        Me.Text = cult.GetString("TelefonoSIM")
        Label1.Text = cult.GetString("Label1Telefono")
        Label2.Text = cult.GetString("Telefono_explain")
        ' The cancel button is captioned with the resource text for doing it on the web, not with
        ' a plain cancel label.
        cmdAnnulla.Text = cult.GetString("lo_faccio_web")
        cmdConferma.Text = cult.GetString("conferma")
    End Sub
#End Region


#End Region

#Region "Events"


    Private Sub TelefonoSIM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocalizeIT(Me.culture)
        txttelefono.Text = _Telefono
        ' A model code whose first character is "1" forces the prefix to "+39" and locks the
        ' combo, so the user can only type the number.
        If CType(_caller, Cydetro).MyCydetro.Modello.Substring(0, 1) = "1" Then
            'ALL1, ALL2, ALL3
            _prefisso = "+39"
            cmbPrefissoSIM.Enabled = False
        Else
            'ALL4, ALL4A, ALL4B, DAI, VEI, e simi
            cmbPrefissoSIM.Enabled = True
        End If

        ' An empty prefix is passed as "0", and the stored or forced prefix is used to preselect
        ' the combo entry.
        utility.CaricaCombo(cmbPrefissoSIM, utility.GetDatasetPrefissi(""), IIf(_prefisso = "", "0", _prefisso), False, "-- Selezionare --", False)
        txttelefono.Focus()
        txttelefono.SelectAll()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Select Case Me._CallerName
            Case "Cydetro"
                CType(_caller, Cydetro).MyCydetro.TelefonoSIM = ""
                CType(_caller, Cydetro).MyCydetro.PrefissoSIM = "0"
        End Select
        Me.Close()
    End Sub


    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        Dim myWs As New widuserver.easy
        Dim myAuth As New widuserver.ServiceAuthHeader
        myAuth.username = ServiceValidation_username
        myAuth.password = ServiceValidation_password
        myWs.ServiceAuthHeaderValue = myAuth
        Dim telefonoSIMESISTENTE As String = ""

        ' Both a chosen prefix and a non-blank trimmed number are required; otherwise the user
        ' only gets a warning and the form stays open.
        If Not IsNothing(cmbPrefissoSIM.SelectedItem) And txttelefono.Text.Trim.Length > 0 Then
            ' A True result blocks saving. If the service also returns a number, the warning names
            ' it; otherwise a generic refusal is shown.
            If myWs.ExistPhoneNumber(CType(_caller, Cydetro).MyCydetro.Seriale, Main.utente, txttelefono.Text.Trim, telefonoSIMESISTENTE) Then
                If telefonoSIMESISTENTE <> "" Then
                    MessageBox.Show(cult.GetString("numero_gia_associato") & telefonoSIMESISTENTE & vbCrLf & " " & cult.GetString("lo_faccio_web_correggere"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                MessageBox.Show(cult.GetString("numero_ko") & vbCrLf & cult.GetString("lo_faccio_web_clienti"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Select Case Me._CallerName
                Case "Cydetro"
                    CType(_caller, Cydetro).MyCydetro.TelefonoSIM = txttelefono.Text.Trim
                    ' The prefix saved is the selected item's value, not its displayed text.
                    CType(_caller, Cydetro).MyCydetro.PrefissoSIM = cmbPrefissoSIM.SelectedItem.value
            End Select
            Me.Close()
        Else
            MessageBox.Show(cult.GetString("scegli_numero_o_web"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' After a prefix is picked, focus returns to the number box with its text selected so it can
    ''' be retyped at once.
    ''' </summary>
    Private Sub cmbPrefissoSIM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrefissoSIM.SelectedIndexChanged
        txttelefono.Focus()
        txttelefono.SelectAll()
    End Sub
#End Region

End Class
