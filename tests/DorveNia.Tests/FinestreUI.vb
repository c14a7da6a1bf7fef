Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices

''' <summary>
''' Every form of the tests lives on one STA thread, as in the program: Esegui runs a piece of test
''' code there and waits for it. The default form instances (My.Forms) belong to that thread. An
''' exception a form event throws (caught by WinForms as a thread exception) fails the test.
''' </summary>
Public NotInheritable Class FinestreUI
    Private Shared ReadOnly Coda As New BlockingCollection(Of Action)
    Private Shared ReadOnly Errori As New List(Of Exception)
    Private Shared ReadOnly Filo As Thread = AvviaFilo()

    Private Shared Function AvviaFilo() As Thread
        Dim t As New Thread(Sub()
                                AddHandler Application.ThreadException, Sub(s, e) Errori.Add(e.Exception)
                                For Each lavoro As Action In Coda.GetConsumingEnumerable()
                                    lavoro()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Shared Sub Esegui(azione As Action)
        Dim errore As Exception = Nothing
        Dim fatto As New ManualResetEventSlim()
        Coda.Add(Sub()
                     Try
                         Errori.Clear()
                         azione()
                         If Errori.Count > 0 Then Throw Errori(0)
                     Catch ex As Exception
                         errore = ex
                     Finally
                         fatto.Set()
                     End Try
                 End Sub)
        If Not fatto.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("UI thread still busy")
        If errore IsNot Nothing Then ExceptionDispatchInfo.Capture(errore).Throw()
    End Sub

    ''' <summary>
    ''' Shows the default instance My.Forms.Avvio, the program's main form. Its Load reads Lingue.xml
    ''' from Application.StartupPath, which under the test host is the host's folder: then the
    ''' language list is filled from the Lingue.xml beside the tests, by the Util.CaricaCombo call
    ''' Avvio_Load makes.
    ''' </summary>
    Public Shared Function MostraAvvio() As DorveNia.Avvio
        Dim forms As Object = GetType(DorveNia.Avvio).Assembly.GetType("DorveNia.My.MyProject") _
            .GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim avvio = CType(forms.GetType().GetProperty("Avvio").GetValue(forms), DorveNia.Avvio)
        avvio.Show()
        Application.DoEvents()
        Errori.RemoveAll(Function(ex) TypeOf ex Is FileNotFoundException AndAlso ex.Message.Contains("Lingue.xml"))
        Dim lingue = Controllo(Of ComboBox)(avvio, "cmbLingua")
        If lingue.Items.Count = 0 Then
            Dim dts As New Data.DataSet
            dts.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Lingue.xml"))
            Util.CaricaCombo(lingue, dts, "it-it", False, "-- Selezionare --", False)
        End If
        Return avvio
    End Function

    Public Shared Function Controllo(Of T As Control)(padre As Control, nome As String) As T
        Return CType(padre.Controls.Find(nome, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs azione and returns the text of the message box it shows (closing it), or Nothing.
    ''' Mono's message box is a Form among Application.OpenForms with its text in msgbox_text.
    ''' </summary>
    Public Shared Function Messaggio(azione As Action) As String
        Dim testo As String = Nothing
        Using timer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               Dim campo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               testo = If(campo Is Nothing, f.Text, CStr(campo.GetValue(f)))
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            azione()
            Application.DoEvents()
        End Using
        Return testo
    End Function
End Class
