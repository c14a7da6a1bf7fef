' Part of a user control that programs a device over USB and reports saved configurations to a web
' service. The confirm button checks whether a user is logged in, warns if not, and then calls
' avviaProgrammazione. That method fills the shared CodaComandiUSB queue in a fixed order: info
' request, configuration, optional manager info, price list, then the end marker. It then starts
' transmission. SyncDati serializes a save request to JSON and posts it asynchronously, and
' registradatidispositivoCompleted shows any failure in a message box.
Imports DorveNia.wellaren
Imports System.Linq
Imports System.Collections.Generic
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class Js
    Inherits System.Windows.Forms.UserControl

    Private Sub avviaProgrammazione()
        Dim comandoInfo As JsUSBGetInfo = New JsUSBGetInfo(Gestore)
        Dim lista As List(Of Byte()) = New List(Of Byte())
        ' The list created on the line above is replaced by the info command's own packets.
        lista = comandoInfo.GetComando

        For Each b In lista
            CodaComandiUSB.Enqueue(b)
        Next

        ' Configuration and price list both come from the form's current values and are copied
        ' into MyJs before any packet is built from them.
        Dim sSVJsConfiguration As SVJsConfiguration = PrelevaConfigurazioneForm()

        MyJs.Configurazione = sSVJsConfiguration.Configurazione
        MyJs.ListaPrezzi = sSVJsConfiguration.ListaPrezzi

        ' With a logged user, the configuration uses that user's culture and company id and
        ' manager info is built from the text boxes. Otherwise it uses the control's culture with
        ' company id 0, and InfoGestore is set to Nothing so no manager packets are queued.
        If IsNothing(MyJs.Configurazione) = False Then
            If IsNothing(Me.UtenteJsLogged) = False Then
                If IsNothing(Me.UtenteJsLogged.UtenteLoggato) = False Then
                    MyJs.Configurazione.Create(False, New System.Globalization.CultureInfo(UtenteJsLogged.UtenteLoggato.Culture), Me.UtenteJsLogged.UtenteLoggato.IdAzienda)
                    MyJs.InfoGestore = New JsInfoGestore(Gestore)
                    MyJs.InfoGestore.NomeGestore = txtNomeGestore.Text
                    MyJs.InfoGestore.DescrizioneDA = txtDescrizioneDA.Text
                    MyJs.InfoGestore.Create(False)


                Else
                    MyJs.Configurazione.Create(False, New System.Globalization.CultureInfo(culture), 0)
                    MyJs.InfoGestore = Nothing
                End If
            Else
                MyJs.Configurazione.Create(False, New System.Globalization.CultureInfo(culture), 0)
                MyJs.InfoGestore = Nothing
            End If


            Dim listaComandi As List(Of Byte()) = MyJs.Configurazione.GetComando()

            For Each sComando In listaComandi
                CodaComandiUSB.Enqueue(sComando)
            Next

            If IsNothing(MyJs.InfoGestore) = False Then
                listaComandi = MyJs.InfoGestore.GetComando()

                For Each sComando In listaComandi
                    CodaComandiUSB.Enqueue(sComando)
                Next
            End If
        End If

        ' This checks the control's own ListaPrezzi, not MyJs.ListaPrezzi. Val yields 0 for
        ' non-numeric text, so empty band or decimal fields give 0.
        If IsNothing(ListaPrezzi) Then

            ListaPrezzi = New TabellaPrezzi(CInt(Val(Me.txtNFasce.Text)), CInt(Val(Me.txtJsNDecimali.Text)))

        End If

        Dim cmd As JsUsbComandoListaPrezzi

        ' Only the culture differs between these branches; each one builds the price command from
        ' the first NFasce bands of MyJs.ListaPrezzi and stamps it with the current time.
        If IsNothing(UtenteJsLogged) = False Then
            If IsNothing(UtenteJsLogged.UtenteLoggato) = False Then
                cmd = New JsUsbComandoListaPrezzi(False, MyJs.ListaPrezzi.PrelevaPrimeFasce(MyJs.ListaPrezzi.NFasce), New System.Globalization.CultureInfo(UtenteJsLogged.UtenteLoggato.Culture), Gestore, Now)
            Else
                cmd = New JsUsbComandoListaPrezzi(False, MyJs.ListaPrezzi.PrelevaPrimeFasce(MyJs.ListaPrezzi.NFasce), New System.Globalization.CultureInfo(culture), Gestore, Now)
            End If
        Else
            cmd = New JsUsbComandoListaPrezzi(False, MyJs.ListaPrezzi.PrelevaPrimeFasce(MyJs.ListaPrezzi.NFasce), New System.Globalization.CultureInfo(culture), Gestore, Now)
        End If
        ' The price list can expand into several data commands, each of which can produce several
        ' packets, hence the nested loops.
        Dim listaListinoComandi As List(Of JsUsbDataCommand) = cmd.GetListaComandi


        For Each c In listaListinoComandi

            Dim listaComandi As List(Of Byte()) = c.GetComando()

            For Each b In listaComandi
                CodaComandiUSB.Enqueue(b)
            Next

        Next

        ' The end marker is queued last so it follows every configuration and price packet.
        Dim fine As JsConfigEnd = New JsConfigEnd()

        lista.Clear()
        lista = fine.GetComando()

        For Each b In lista
            CodaComandiUSB.Enqueue(b)
        Next

        ' The total is read only after every packet has been queued, so it covers the whole
        ' transmission.
        InitTrasmissioneDati(CodaComandiUSB.Count, "")

        ScodaMessaggi(False)

    End Sub

    Private Sub SyncDati(ByVal scr As SaveConfigRequest)

        Me.SyncJs = New sync
        Dim authService As ServiceAuthHeader = New ServiceAuthHeader

        Dim sDati As String = ""

        Dim resolver As UtilityJson.RenameAndIgnoreProperty = New UtilityJson.RenameAndIgnoreProperty
        Dim s As JsUsbDataPacket = New JsUsbDataPacket()
        Dim cmd As JsUsbDataCommand = New JsUsbDataCommand()

        ' The resolver leaves the creation date of the configuration out of the JSON. It also
        ' drops packet framing fields (code, index, length, checksum, raw data) and per-command
        ' response state, so mostly the configuration values are sent.
        resolver.IgnoreProperty(MyJs.Configurazione.GetType(), "DataCreazione")

        resolver.IgnoreProperty(s.GetType(), "Code")
        resolver.IgnoreProperty(s.GetType(), "Index")
        resolver.IgnoreProperty(s.GetType(), "SubCommand")
        resolver.IgnoreProperty(s.GetType(), "TotalTransmission")
        resolver.IgnoreProperty(s.GetType(), "DataLen")
        resolver.IgnoreProperty(s.GetType(), "Checksum")
        resolver.IgnoreProperty(s.GetType(), "Data")

        resolver.IgnoreProperty(cmd.GetType(), "needResponse")
        resolver.IgnoreProperty(cmd.GetType(), "Errore")
        resolver.IgnoreProperty(cmd.GetType(), "Status")

        Dim settings As JsonSerializerSettings = New JsonSerializerSettings()

        settings.ContractResolver = resolver
        settings.DateFormatHandling = Json.DateFormatHandling.IsoDateFormat

        sDati = Newtonsoft.Json.JsonConvert.SerializeObject(scr, settings)

        ' Serialized output of ten characters or fewer is not sent, and no handler or call is
        ' made.
        If sDati.Length > 10 Then
            authService.username = Declaration.ServiceValidation_usernameJS
            authService.password = Declaration.ServiceValidation_passwordJS

            ' A new sync instance is created on each call, so the handler is attached once per
            ' request.
            AddHandler Me.SyncJs.registradatidispositivoCompleted, AddressOf registradatidispositivoCompleted
            Me.SyncJs.ServiceAuthHeaderValue = authService
            Me.SyncJs.registradatidispositivoAsync(sDati)
        End If
    End Sub

    Private Sub registradatidispositivoCompleted(ByVal sender As Object, ByVal e As registradatidispositivoCompletedEventArgs)
        If IsNothing(e.Error) = False Then
            MsgBox("Impossibile inviare i dati!", MsgBoxStyle.Exclamation, "Errore in sincronizzazione con il server")
            Return
        End If
        ' A non-empty result is parsed as a GenericResponse and an error description is shown only
        ' when Status is false and Errore is present. An empty result shows the generic failure
        ' message, while a Nothing result shows nothing.
        If IsNothing(e.Result) = False Then
            If e.Result.Length > 0 Then
                Dim risp As GenericResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of GenericResponse)(e.Result)

                If risp.Status = False Then
                    If IsNothing(risp.Errore) = False Then
                        MsgBox(risp.Errore.Description, MsgBoxStyle.Exclamation, "Errore in sincronizzazione con il server")
                    End If
                End If
            Else
                MsgBox("Impossibile inviare i dati!", MsgBoxStyle.Exclamation, "Errore in sincronizzazione con il server")
            End If

        End If

    End Sub

    Public Sub CambiaGestore(ByVal VecchioGestore As Long, ByVal NuovoGestore As Long)
        ' The new manager id is stored before the change starts so it is available while the
        ' change runs.
        NuovoGestoreRequest = NuovoGestore
        AvviaCambioGestore(VecchioGestore, NuovoGestore)
    End Sub

    Private Sub btnConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConferma.Click

        ' Both "no session object" and "session without a logged user" lead to the same warning.
        ' Programming runs only on Yes, and the message says changes will not be synchronized and
        ' app payments will not be enabled.
        If IsNothing(UtenteJsLogged) Then
            If MsgBox("Non hai effettuato l'accesso al portale di supporto, la programmazione può avvenire ma le modifiche non saranno sincronizzate, e le funzionalità di pagamento con App non saranno abilitate, vuoi continuare ? ", MsgBoxStyle.YesNo, "Conferma") = MsgBoxResult.Yes Then
                avviaProgrammazione()
            Else
                Return
            End If
        Else
            If IsNothing(UtenteJsLogged.UtenteLoggato) Then
                If MsgBox("Non hai effettuato l'accesso al portale di supporto, la programmazione può avvenire ma le modifiche non saranno sincronizzate, e le funzionalità di pagamento con App non saranno abilitate, vuoi continuare ? ", MsgBoxStyle.YesNo, "Conferma") = MsgBoxResult.Yes Then
                    avviaProgrammazione()
                Else
                    Return
                End If
            Else
                avviaProgrammazione()

            End If
        End If

    End Sub

End Class
