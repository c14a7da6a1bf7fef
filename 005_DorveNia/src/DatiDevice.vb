''' <summary>
''' Fills the text box rt with one labelled line per setting of MyDevice when the form loads, so the
''' caller must assign MyDevice before the form is shown. Booleans become words through IIf, and
''' each prefix is joined to its number with no separator.
''' </summary>
Public Class DatiDevice
    ''' <summary>
    ''' Starts as a new device so Load never reads Nothing; a caller that skips the assignment sees
    ''' that default object's values.
    ''' </summary>
    Public MyDevice As device = New device

    Private Sub DatiDevice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first keeps a repeated Load from appending a second copy of the summary.
        rt.Clear()

        ' EnableServer True reads Server, False reads Autonoma.
        rt.AppendText("Modalità         : " & IIf(MyDevice.EnableServer, "Server", "Autonoma") & vbCrLf)
        rt.AppendText("Azzeramento      : " & MyDevice.PrefissoAzzera & MyDevice.NumeroAzzera & vbCrLf)
        rt.AppendText("Ricarica         : " & MyDevice.PrefissoRicarica & MyDevice.NumeroRicarica & vbCrLf)
        rt.AppendText("Valore           : " & MyDevice.ValoreRicarica & vbCrLf)
        rt.AppendText("Ricarica 5       : " & MyDevice.PrefissoRicarica5_Server & MyDevice.NumeroRicarica5_Server & vbCrLf)
        rt.AppendText("Ricarica 10      : " & MyDevice.PrefissoRicarica10_Server & MyDevice.NumeroRicarica10_Server & vbCrLf)
        rt.AppendText("Ricarica 50      : " & MyDevice.PrefissoRicarica50_Server & MyDevice.NumeroRicarica50_Server & vbCrLf)
        rt.AppendText("Ricarica 100     : " & MyDevice.PrefissoRicarica100_Server & MyDevice.NumeroRicarica100_Server & vbCrLf)
        rt.AppendText("ACK              : " & MyDevice.PrefissoAck & MyDevice.NumeroAck & vbCrLf)

        rt.AppendText("Abilita stat     : " & IIf(MyDevice.EnableStat, "SI", "NO") & vbCrLf)
        rt.AppendText("Statistiche      : " & MyDevice.PrefissoStat & MyDevice.NumeroStat & vbCrLf)

        rt.AppendText("Abilita s.scorta : " & IIf(MyDevice.EnableSottoscorta, "SI", "NO") & vbCrLf)
        rt.AppendText("Sottoscorta/SMS  : " & MyDevice.PrefissoSottoscorta & MyDevice.NumeroSottoscorta & vbCrLf)
        rt.AppendText("Val. Sottoscorta : " & MyDevice.ValoreSottoscorta & vbCrLf)

        rt.AppendText("SIM Integrata    : " & IIf(MyDevice.ConSIMIntegrata, "SI", "NO") & vbCrLf)
        rt.AppendText("Modello          : " & MyDevice.Modello & vbCrLf)
        rt.AppendText("Seriale          : " & MyDevice.Seriale & vbCrLf)

        rt.AppendText("Deconto Abilit.  : " & IIf(MyDevice.EnableDeconto, "SI", "NO") & vbCrLf)

    End Sub
End Class
