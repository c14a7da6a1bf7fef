''' <summary>
''' A dialog for changing a manager code: the user types the current code, a new code and the new
''' code again. On Load it applies the culture set in the culture property, creating the resource
''' manager `cult` that every label and message relies on, so `culture` must be set before the form
''' is shown. Esegui dispatches on ActionForName to one of two checks. Each check requires the two
''' new-code entries to match, the new code to be numeric, no larger than 4,000,000,000, and free of
''' ',', '.' and '-'. A Js caller then gets both codes as typed text, while a Cydetro caller gets
''' them as 32-bit integers.
''' </summary>
Public Class Cambiogestore
    Public ActionFor
    Public ActionForName As String
    ''' <summary>
    ''' Default culture, read only when the form loads, so changing it after Load has no effect on
    ''' the texts.
    ''' </summary>
    Dim _culture As String = "it-it"
    Public Property culture() As String
        Get
            Return _culture
        End Get
        Set(ByVal value As String)
            _culture = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing until Load runs LocalizeIT; the check methods read their messages from it.
    ''' </summary>
    Public cult As System.Resources.ResourceManager
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' CallerName picks the handler when Esegui is pressed: only "Cydetro" and "Js" act, any other
    ''' name leaves the button doing nothing.
    ''' </summary>
    Public Sub New(ByVal Caller As Object, ByVal CallerName As String)
        InitializeComponent()

        ActionFor = Caller
        ActionForName = CallerName

    End Sub
    ''' <summary>
    ''' Sets the UI culture of the whole current thread, not just this form. Resources are looked up
    ''' as "DorveNia." plus the culture, e.g. "DorveNia.it-it".
    ''' </summary>
    Private Sub LocalizeIT(ByVal culture As String)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(culture)
        cult = New System.Resources.ResourceManager("DorveNia." + culture, GetType(Cambiogestore).Assembly)
        ' Makes resource keys match regardless of letter case, so for example
        ' "confermacodicegestore" still finds a key written with capitals.
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    Private Sub CaricaLingua()
        Me.Text = cult.GetString("Cambio_gestore")
        Label1.Text = cult.GetString("CodiceGestore")
        Label2.Text = cult.GetString("NuovoCodiceGestore")
        Label3.Text = cult.GetString("confermacodicegestore")
        cmdEsegui.Text = cult.GetString("Esegui")
        cmdAnnulla.Text = cult.GetString("Annulla")

    End Sub
    Private Sub Cambiogestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocalizeIT(Me.culture)
        txtCodice.Text = ""
        txtConferma.Text = ""
        txtNuovo.Text = ""
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        Me.Close()

    End Sub

    Private Sub cmdEsegui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsegui.Click
        ' With no caller object, or with a name other than the two handled, pressing Esegui does
        ' nothing and the form stays open.
        If Not IsNothing(ActionFor) Then

            Select Case ActionForName
                Case "Cydetro"
                    Conferma()
                Case "Js"
                    ConfermaJs()
            End Select
        End If
    End Sub
    Private Sub ConfermaJs()
        ' On a mismatch all three boxes are cleared, the current code included, and focus returns
        ' to the first box so the user starts over.
        If txtNuovo.Text <> txtConferma.Text Then
            Dim messaggio As String = cult.GetString("gestore_non_coincide")
            Dim titolo As String = cult.GetString("Attenzione")
            MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCodice.Text = ""
            txtConferma.Text = ""
            txtNuovo.Text = ""
            txtCodice.Focus()
            Exit Sub
        End If
        If IsNumeric(txtNuovo.Text) Then
            If txtNuovo.Text.Length > 0 Then
                ' `Or` does not short-circuit, so CLng always runs on the text. The bound is
                ' inclusive: "4000000000" passes and "4000000001" fails. A minus sign is refused
                ' even though IsNumeric accepts it, which keeps negatives out.
                If CLng(txtNuovo.Text) > 4000000000 Or (txtNuovo.Text.Contains(",") Or txtNuovo.Text.Contains(".") Or txtNuovo.Text.Contains("-")) Then
                    Dim messaggio As String = cult.GetString("nuovo_gestore_ko")
                    Dim titolo As String = cult.GetString("Attenzione")
                    MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtNuovo.Focus()
                    txtNuovo.SelectAll()
                    Exit Sub
                End If

                ' Js receives the current and new codes as the raw text of the boxes; only the new
                ' code has been checked here.
                CType(ActionFor, Js).CambiaGestore(txtCodice.Text, txtNuovo.Text)

                Close()
            Else
                Dim messaggio As String = cult.GetString("gestore_ko")
                Dim titolo As String = cult.GetString("Attenzione")
                MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtNuovo.Focus()
                txtNuovo.SelectAll()
            End If
        Else
            ' Non-numeric input clears only the new-code box; the confirmation box keeps its text.
            Dim messaggio As String = cult.GetString("solo_numeri")
            Dim titolo As String = cult.GetString("Attenzione")
            MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtNuovo.Text = ""
            txtNuovo.Focus()
        End If
    End Sub
    Private Sub Conferma()
        If txtNuovo.Text <> txtConferma.Text Then
            Dim messaggio As String = cult.GetString("gestore_non_coincide")
            Dim titolo As String = cult.GetString("Attenzione")
            MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCodice.Text = ""
            txtConferma.Text = ""
            txtNuovo.Text = ""
            txtCodice.Focus()
            Exit Sub
        End If
        If IsNumeric(txtNuovo.Text) Then
            If txtNuovo.Text.Length > 0 Then
                If CLng(txtNuovo.Text) > 4000000000 Or (txtNuovo.Text.Contains(",") Or txtNuovo.Text.Contains(".") Or txtNuovo.Text.Contains("-")) Then
                    Dim messaggio As String = cult.GetString("nuovo_gestore_ko")
                    Dim titolo As String = cult.GetString("Attenzione")
                    MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtNuovo.Focus()
                    txtNuovo.SelectAll()
                    Exit Sub
                End If
                ' Val reads the leading numeric part of each trimmed text, and CLng widens it to
                ' 64 bits. GetBytes then yields 8 bytes, and ToInt32 takes the first 4, which are
                ' the low bits on a little-endian machine. Values above Int32.MaxValue therefore
                ' wrap to negatives. For example, 3,000,000,000 becomes 3,000,000,000 −
                ' 4,294,967,296 = −1,294,967,296.
                ScriviDati(BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(txtCodice.Text.Trim))), 0), BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(txtNuovo.Text.Trim))), 0))
                Exit Sub
            Else
                Dim messaggio As String = cult.GetString("gestore_ko")
                Dim titolo As String = cult.GetString("Attenzione")
                MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtNuovo.Focus()
                txtNuovo.SelectAll()
            End If
        Else
            Dim messaggio As String = cult.GetString("solo_numeri")
            Dim titolo As String = cult.GetString("Attenzione")
            MessageBox.Show(messaggio, titolo, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtNuovo.Text = ""
            txtNuovo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only the Cydetro caller is given the converted codes; the form closes whatever the caller
    ''' name.
    ''' </summary>
    Private Sub ScriviDati(ByVal Vecchio As Integer, ByVal Nuovo As Integer)
        Select Case ActionForName
            Case "Cydetro"
                CType(ActionFor, Cydetro).ResetGestore(Me, Vecchio, Nuovo)
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets new typing replace the old value instead of adding to it;
    ''' the other two boxes do the same.
    ''' </summary>
    Private Sub txtCodice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodice.GotFocus
        txtCodice.SelectAll()
    End Sub

    Private Sub txtConferma_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConferma.GotFocus
        txtConferma.SelectAll()
    End Sub

    Private Sub txtNuovo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNuovo.GotFocus
        txtNuovo.SelectAll()
    End Sub
End Class
