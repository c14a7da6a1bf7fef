' Start-up form that asks for a numeric manager code and a language, then opens the main form with
' both. Picking a language sets the thread's UI culture, loads that culture's resources and
' relabels the form. Confirming, by button or Enter, validates the code, stores it and creates or
' reuses the Main form before hiding this one. ChiusuraMain reverses this by showing the form
' again and discarding Main.
Imports System.Globalization
Imports System.Resources
Imports System.Threading

Public Class Avvio
    ''' <summary>
    ''' Holds the last accepted code; being Public and Shared, it can be read without a reference to
    ''' this form.
    ''' </summary>
    Public Shared GestoreAvvio As Long = 0
    ''' <summary>
    ''' Assigned only in LocalizeIT, so the localized messages in conferma need a language to have
    ''' been selected first.
    ''' </summary>
    Dim cult As ResourceManager
    ''' <summary>
    ''' Kept between confirmations so an open Main is reused; ChiusuraMain resets it to Nothing.
    ''' </summary>
    Dim mn As Main
    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Application.Exit()
    End Sub
    Private Sub conferma()
        ' Non-numeric text is rejected before any conversion.
        If IsNumeric(txtGestore.Text) Then
            If txtGestore.Text.Length > 0 Then
                ' Sign and separator characters are rejected so only plain digit strings pass; for
                ' example "12.5" and "-3" are numeric but fail here, and "4000000001" fails the
                ' bound.
                If CLng(txtGestore.Text) > 4000000000 Or txtGestore.Text.Contains(",") Or txtGestore.Text.Contains(".") Or txtGestore.Text.Contains("-") Then
                    MessageBox.Show("Codice gestore non valido!" & vbCrLf & "Valori ammessi : numeri da 0 a 4.000.000.000", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtGestore.Text = ""
                    txtGestore.Focus()
                    txtGestore.SelectAll()
                    Exit Sub
                End If
                GestoreAvvio = CLng(txtGestore.Text)
                If IsNothing(mn) Then
                    mn = New Main(GestoreAvvio, cmbLingua.SelectedItem.value)
                Else
                    mn.Gestore = GestoreAvvio
                    mn.culture = cmbLingua.SelectedItem.value
                End If

                mn.Show()
                txtGestore.Text = ""
                ' Hidden rather than closed so ChiusuraMain can show this same instance again.
                Me.Visible = False ''****5.0.0.XXX
            Else
                MessageBox.Show(cult.GetString("codice_gestore_ko"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtGestore.Focus()
                txtGestore.SelectAll()
            End If
        Else
            MessageBox.Show(cult.GetString("solo_numeri"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGestore.Text = ""
            txtGestore.Focus() 'solo_numeri
        End If
    End Sub

    Private Sub ChiusuradelMain(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ChiusuraMain()
    End Sub
    ''' <summary>
    ''' This form becomes visible before Main is closed and disposed, and clearing mn makes the next
    ''' conferma build a fresh Main.
    ''' </summary>
    Private Sub ChiusuraMain()
        Visible = True
        mn.Close()
        mn.Dispose()
        mn = Nothing

    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        conferma()
    End Sub

    Private Sub txtGestore_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGestore.KeyUp
        ' Enter takes the same validation path as the confirm button.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            conferma()
        End If
    End Sub

    Private Sub txtGestore_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGestore.TextChanged

    End Sub
    Private Sub Avvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaComboLingue()
    End Sub
    ''' <summary>
    ''' Riempimento della combo lingue
    ''' </summary>
    ''' <remarks>5.0.0.XXX</remarks>
    Private Sub CaricaComboLingue()
        Util.CaricaCombo(cmbLingua, caricaDTSLingue(), "it-it", False, "-- Selezionare --", False)
    End Sub
    ''' <summary>
    ''' Caricamento dei dati nel dataset dal file di configurazione xml
    ''' </summary>
    ''' <returns>Ritorna il dataset riempito con i dai del file di configurazione</returns>
    ''' <remarks>5.0.0.XXX</remarks>
    Private Function caricaDTSLingue() As DataSet
        Dim dts As New DataSet
        ' The schema read first defines the tables, and IgnoreSchema then loads only data that
        ' fits it.
        dts.ReadXmlSchema(Application.StartupPath & "\Lingue.xml")
        dts.ReadXml(Application.StartupPath & "\Lingue.xml", XmlReadMode.IgnoreSchema)
        Return dts
    End Function

    Private Sub cmbLingua_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLingua.SelectedIndexChanged
        LocalizeIT(cmbLingua.SelectedItem.value)
    End Sub
    ''' <summary>
    ''' Cambia la "cultureinfo" dell'applicazione
    ''' </summary>
    ''' <remarks>5.0.0.XXX</remarks>
    Private Sub LocalizeIT(culture As String)
        ' A culture name from the XML that is not recognized makes the CultureInfo constructor
        ' throw here.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        ' The base name follows the culture value, for example "it-it" gives "DorveNia.it-it".
        cult = New ResourceManager("DorveNia." & culture, GetType(Avvio).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Refreshes these four captions from cult, so it must run after cult is assigned, as
    ''' LocalizeIT does.
    ''' </summary>
    Private Sub CaricaLingua()
        lblLingua.Text = cult.GetString("Lingua")
        Me.Text = cult.GetString("TitoloAvvio")
        Me.cmdEsci.Text = cult.GetString("Esci")
        Me.lblGestore.Text = cult.GetString("CodiceGestore")
    End Sub

End Class
