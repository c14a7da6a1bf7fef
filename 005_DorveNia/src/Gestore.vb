' A Windows Forms dialog that asks for a numeric manager code, stores it in Main.Gestore and then
' runs a pending operation on a target object. Before the form is shown, the caller sets
' ActionFor, ActionForName and Operazione. On load, the form picks up its captions from the
' resource set for the chosen culture and pre-fills the box with the current code. Pressing Enter
' or the Esegui button validates the code and confirms it; Annulla only closes the form.
Option Explicit On

Imports System.Resources
Imports System.Reflection

Public Class Gestore
    Public ElencoComandi As New ArrayList
    Public ActionFor As Object
    Public ActionForName As String
    Public Scrittura As Boolean = False
    Public Operazione As Operation
    Public Property culture As String = "it-it"
    Public cult As ResourceManager

    Private Sub ConfermaGestore()
        ' If the box is empty, nothing happens and the dialog stays open.
        If txtCodice.Text.Length > 0 Then

            'scrivi codice ed esegui azione
            Dim lcCodice As Long
            ' Rejects text that isn't a whole number and values above 4,000,000,000, so "12ab" or
            ' "5000000000" shows the error and keeps the text selected for re-entry.
            If Not Long.TryParse(txtCodice.Text.Trim, lcCodice) OrElse lcCodice > 4000000000L Then
                MessageBox.Show(cult.GetString("codice_gestore_ko"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCodice.Focus()
                txtCodice.SelectAll()
                Exit Sub
            Else
                Main.Gestore = lcCodice
                EseguiAzione()

            End If

        End If
    End Sub

    Private Sub EseguiAzione()
        Dim lcCydetro As Cydetro
        ' Only a "Cydetro" target runs an operation; any other name just closes the dialog.
        Select Case ActionForName
            Case "Cydetro"
                ' ActionFor is cast to Cydetro here, so it must hold one when the name matches.
                lcCydetro = ActionFor
                Select Case Operazione
                    Case Operation.fwUpdate
                        lcCydetro.EseguiAggiornamentofw()
                    Case Else
                        lcCydetro.EseguiComandoUSB(Me, Operazione, True, False, -1, Nothing, -1, -1, "")
                End Select
        End Select
        ' The form closes only after the operation call returns.
        Me.Close()
    End Sub

    Private Sub Gestore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LocalizeIT(culture)
        txtCodice.Text = Main.Gestore.ToString.Trim
    End Sub

    Private Sub LocalizeIT(ByVal culture As String)
        Dim lcAssembly As Assembly = GetType(Server).Assembly
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The base name is "DorveNia." plus the culture, e.g. "DorveNia.it-it", looked up in the
        ' assembly that holds Server.
        Me.cult = New System.Resources.ResourceManager("DorveNia." & culture, lcAssembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub

    Private Sub CaricaLingua()
        Me.Text = cult.GetString("gestore")
        Me.Label1.Text = cult.GetString("CodiceGestore")
        Me.cmdEsegui.Text = cult.GetString("Esegui")
        Me.cmdAnnulla.Text = cult.GetString("Annulla")
    End Sub

    Private Sub cmdEsegui_Click(sender As Object, e As EventArgs) Handles cmdEsegui.Click
        ConfermaGestore()
    End Sub

    Private Sub ScriviDati()
        Dim i As Integer
        Dim lcGestore() As Byte
        If IsNothing(ElencoComandi) Or ElencoComandi.Count = 0 Then
            MessageBox.Show(cult.GetString("no_data_x_write"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If

        lcGestore = BitConverter.GetBytes(CInt(txtCodice.Text.Trim))

        For i = 0 To ElencoComandi.Count - 1
            Dim bb As Integer
            For bb = 0 To 3
                ' The bytes are written in reverse, so the most significant byte comes first: for
                ' example, 258 becomes 00 00 01 02 at CodGest_position through +3.
                CType(ElencoComandi(i), Byte())(CodGest_position + 3 - bb) = lcGestore(bb)
                If CType(ElencoComandi(i), Byte())(PacketNumber_position) = 9 Then
                    ' Packets whose number byte is 9 also get a second copy at
                    ' DataStart_position+3 through +6.
                    CType(ElencoComandi(i), Byte())(DataStart_position + 3 + 3 - bb) = lcGestore(bb)
                End If
            Next
        Next
    End Sub

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Private Sub txtCodice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodice.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marking the key handled keeps Enter from reaching the text box before the code is
            ' confirmed.
            e.Handled = True
            ConfermaGestore()
        End If
    End Sub

End Class
