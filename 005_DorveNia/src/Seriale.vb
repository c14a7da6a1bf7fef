Public Class Seriale

    Private _caller As Object
    Private _CallerName As String

    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Public Sub New(caller As Object, callername As String)

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _caller = caller
        _CallerName = callername
    End Sub

    Private Sub Seriale_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdEsegui_Click(sender As Object, e As EventArgs) Handles cmdEsegui.Click
        ' Any other caller name saves nothing and just closes the form.
        Select Case _CallerName
            Case "Cydetro"
                ' esco 
                If txtSeriale.Text.Trim.Length > 0 Then

                    ' CLng throws on text that is not a number or exceeds Long; "00123" is saved
                    ' as "123", losing leading zeros.
                    CType(_caller, Cydetro).MyCydetro.Seriale = CStr(CLng(txtSeriale.Text.Trim))
                    CType(_caller, Cydetro).MyCydetro.DataAttivazione = Now()
                End If
        End Select
        Me.Close()
    End Sub

    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        ' esco 
        CType(_caller, Cydetro).MyCydetro.Seriale = CStr(0)
        Me.Close()
    End Sub
End Class
