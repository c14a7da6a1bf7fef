''' <summary>
''' A debug window that shows the constructor's text when it loads, adds lines through AddText and
''' can be cleared with a button.
''' </summary>
Public Class JsDebug
    Private testo As String


    Sub New(ByVal mytesto As String)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        testo = mytesto


    End Sub
    Private Sub cmbPulisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPulisci.Click
        txtDebug.Text = ""
    End Sub

    Private Sub JsDebug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDebug.Text = testo
    End Sub

    Sub AddText(ByVal mytesto As String)
        ' Every call adds a line break before the new text, even when the box is empty.
        txtDebug.Text = txtDebug.Text + vbCrLf + mytesto

    End Sub

    Private Sub JsDebug_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While the window is visible, closing it is cancelled and the window only hides, so it
        ' can be shown again with its text intact.
        If Me.Visible Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
