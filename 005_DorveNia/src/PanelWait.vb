''' <summary>
''' Shows the public Messaggio text on lblMsg when the form loads.
''' </summary>
Public Class PanelWait
    Public Messaggio As String = ""
    Private Sub PanelWait_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        lblMsg.Text = Messaggio
    End Sub
End Class
