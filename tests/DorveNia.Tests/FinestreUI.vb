Imports System.Collections.Concurrent
Imports System.Runtime.CompilerServices
Imports System.Runtime.ExceptionServices

''' <summary>
''' All test classes share one UI thread, the device stand-ins, the SOAP stand-in and the program's
''' Main, so they form one collection and run one after another. Its fixture ends the run cleanly.
''' </summary>
<CollectionDefinition("UI")>
Public Class CollezioneUI
    Implements ICollectionFixture(Of FinestreUI.Chiusura)
End Class

''' <summary>
''' Every form of the tests lives on one STA thread, as in the program: Esegui runs a piece of test
''' code there and waits for it, then unplugs the devices and closes what the test left open, so
''' each test starts from Avvio alone. The default form instances (My.Forms) belong to that thread.
''' An exception a form event throws (caught by WinForms as a thread exception) fails the test.
''' Between tests the thread keeps pumping and closes any late message box.
''' </summary>
Public Module FinestreUI
    Private ReadOnly Privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly Coda As New BlockingCollection(Of Action)
    Private ReadOnly Errori As New List(Of Exception)
    Private InProva, Sgombera As Boolean
    ''' <summary>The tests' folder (the run has no AppDomain of its own: see xunit.runner.json).</summary>
    Public ReadOnly Cartella As String = Path.GetDirectoryName(GetType(CollezioneUI).Assembly.Location)
    Private ReadOnly Hid As Type = Assembly.Load("HIDLibrary").GetType("HIDLibrary.Control")
    ''' <summary>The control file of the USB stand-in (it reads DORVENIA_USB once): a private one.</summary>
    Public ReadOnly Usb As String = FileDiControllo()
    Public ReadOnly Servizi As SoapServer.StandInServer = AvviaServizi()
    Private ReadOnly Filo As Thread = AvviaFilo()

    Private Function FileDiControllo() As String
        If Environment.GetEnvironmentVariable("DORVENIA_USB") Is Nothing Then
            Environment.SetEnvironmentVariable("DORVENIA_USB", Path.Combine(Path.GetTempPath(), "dorvenia-tests-" & Guid.NewGuid().ToString("N"), "usb.txt"))
        End If
        Dim f = CStr(Hid.GetField("FilePath").GetValue(Nothing))
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        Return f
    End Function

    ''' <summary>The program's settings (My.Settings).</summary>
    Public Function Impostazioni() As Configuration.ApplicationSettingsBase
        Return CType(GetType(Main).Assembly.GetType("DorveNia.My.MySettings").GetProperty("Default", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
    End Function

    ''' <summary>
    ''' Starts the SOAP stand-in (accounts.xml and firmware/ beside the tests) and gives the
    ''' program's settings the service URLs of the tests' own config file (app.config): Mono's
    ''' settings provider reads only the entry assembly's config. When another run of these tests
    ''' holds that port, a free one is used. The panels read prefissi.xml from
    ''' Application.StartupPath, the test host's folder: the shipped copy is put there.
    ''' </summary>
    Private Function AvviaServizi() As SoapServer.StandInServer
        Try
            File.Copy(Path.Combine(Cartella, "prefissi.xml"), Path.Combine(Application.StartupPath, "prefissi.xml"))
        Catch ex As IOException
        End Try
        Dim voci = CType(Configuration.ConfigurationManager.OpenExeConfiguration(GetType(CollezioneUI).Assembly.Location).GetSection("applicationSettings/DorveNia.My.MySettings"), Configuration.ClientSettingsSection).Settings.Cast(Of Configuration.SettingElement)().ToList()
        Dim porta = New Uri(voci(0).Value.ValueXml.InnerText).Port
        Dim dati = Path.Combine(Path.GetDirectoryName(Usb), "soap")
        Dim s As New SoapServer.StandInServer(porta, Cartella, dati)
        Try
            s.Start()
        Catch ex As Exception
            porta = PortaLibera()
            s = New SoapServer.StandInServer(porta, Cartella, dati)
            s.Start()
        End Try
        For Each voce In voci
            Impostazioni()(voce.Name) = New UriBuilder(voce.Value.ValueXml.InnerText) With {.Port = porta}.Uri.ToString()
        Next
        Return s
    End Function

    Public Function PortaLibera() As Integer
        Dim libera As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libera.Start()
        PortaLibera = CType(libera.LocalEndpoint, Net.IPEndPoint).Port
        libera.Stop()
    End Function

    Private Function AvviaFilo() As Thread
        Dim t As New Thread(Sub()
                                AddHandler Application.ThreadException, Sub(s, e) Errori.Add(e.Exception)
                                Dim orologio As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                AddHandler orologio.Tick, AddressOf ChiudiRimasti
                                Dim lavoro As Action = Nothing
                                While Not Coda.IsCompleted
                                    If Coda.TryTake(lavoro, 50) Then lavoro() Else Application.DoEvents()
                                End While
                                orologio.Dispose()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Outside a test, or once a test has failed on the UI thread or run out of time, closes the
    ''' modal windows (message boxes, dialogs) nobody answers, so that nothing blocks the thread.
    ''' </summary>
    Private Sub ChiudiRimasti(sender As Object, e As EventArgs)
        If InProva AndAlso Errori.Count = 0 AndAlso Not Sgombera Then Return
        For Each f In Aperte().Where(Function(x) x.Visible AndAlso x.Modal)
            f.BeginInvoke(New Action(Sub() f.DialogResult = DialogResult.Cancel))
        Next
    End Sub

    Public Sub Esegui(azione As Action)
        Dim errore As Exception = Nothing
        Dim fatto As New ManualResetEventSlim()
        Coda.Add(Sub()
                     Try
                         Errori.Clear()
                         Sgombera = False
                         InProva = True
                         azione()
                         If Errori.Count > 0 Then Throw Errori(0)
                     Catch ex As Exception
                         errore = ex
                     Finally
                         InProva = False
                         Try
                             Riordina()
                         Catch ex As Exception
                             If errore Is Nothing Then errore = ex
                         End Try
                         fatto.Set()
                     End Try
                 End Sub)
        If Not fatto.Wait(TimeSpan.FromSeconds(150)) Then
            Sgombera = True
            fatto.Wait(TimeSpan.FromSeconds(30))
            Throw New TimeoutException("UI thread still busy")
        End If
        If errore IsNot Nothing Then ExceptionDispatchInfo.Capture(errore).Throw()
    End Sub

    ''' <summary>The device stand-ins plugged now (cydetro, bip, js).</summary>
    Public Function Collegati() As String()
        Dim dispositivi = CType(Hid.Assembly.GetType("HIDLibrary.Device").GetMethod("Plugged", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing), Object())
        Return dispositivi.Select(Function(d) CStr(d.GetType().GetField("Name").GetValue(d))).ToArray()
    End Function

    ''' <summary>Writes a line to the control file and waits until the stand-in has run it.</summary>
    Public Sub Dispositivo(riga As String)
        Hid.GetMethod("Start").Invoke(Nothing, Nothing)
        File.AppendAllText(Usb, riga & vbLf)
        Dim lunghezza = File.ReadAllText(Usb).Length, w = riga.Split(" "c)
        Attendi(Function() CStr(Hid.GetField("done", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)).Length >= lunghezza AndAlso
                    (w(0) <> "plug" AndAlso w(0) <> "unplug" OrElse Collegati().Contains(If(w(1) = "bi", "bip", w(1))) = (w(0) = "plug")))
        Pausa(150)
    End Sub

    ''' <summary>
    ''' After each test: unplugs the devices (the panels see them go), releases Main as Avvio does
    ''' (ChiusuraMain: closed and disposed, a new one at the next login), closes the other forms.
    ''' </summary>
    Private Sub Riordina()
        For Each d In Collegati()
            File.AppendAllText(Usb, "unplug " & d & vbLf & If(d = "js", "tag none" & vbLf, ""))
        Next
        Attendi(Function() Collegati().Length = 0)
        Pausa(300)
        Dim a = Avvio()
        If GetType(DorveNia.Avvio).GetField("mn", Privato).GetValue(a) IsNot Nothing Then
            GetType(DorveNia.Avvio).GetMethod("ChiusuraMain", Privato).Invoke(a, Nothing)
        End If
        For Each f In Aperte().Where(Function(x) x IsNot a).Reverse()
            f.Close()
            f.Dispose()
        Next
        Pausa(200)
    End Sub

    Public Function Aperte() As Form()
        Try
            Return Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return {}
        End Try
    End Function

    Public Sub Pausa(ms As Integer)
        Dim fine = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < fine : Application.DoEvents() : Thread.Sleep(10) : End While
    End Sub

    ''' <summary>Waits, pumping, until condizione holds (fails with the caller's line otherwise).</summary>
    Public Sub Attendi(condizione As Func(Of Boolean), <CallerFilePath> Optional file As String = "", <CallerLineNumber> Optional riga As Integer = 0)
        Dim fine = DateTime.Now.AddSeconds(30)
        While Not condizione() AndAlso DateTime.Now < fine : Application.DoEvents() : Thread.Sleep(10) : End While
        Assert.True(condizione(), Path.GetFileName(file) & ":" & riga)
    End Sub

    Public Function C(Of T As Control)(padre As Control, nome As String) As T
        Return CType(padre.Controls.Find(nome, True).Single(), T)
    End Function

    ''' <summary>Clicks the button once it can be clicked (panels disable them during a transfer).</summary>
    Public Sub Clic(padre As Control, nome As String)
        Dim pulsante = C(Of Button)(padre, nome)
        Attendi(Function() pulsante.Enabled)
        pulsante.PerformClick()
    End Sub

    ''' <summary>Raises the control's Click as a click does (for controls not on screen, toggles).</summary>
    Public Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", Privato).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Function Avvio() As DorveNia.Avvio
        Dim forms As Object = GetType(DorveNia.Avvio).Assembly.GetType("DorveNia.My.MyProject") _
            .GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("Avvio").GetValue(forms), DorveNia.Avvio)
    End Function

    ''' <summary>
    ''' Shows the default instance My.Forms.Avvio, the program's main form. Its Load reads Lingue.xml
    ''' from Application.StartupPath, which under the test host is the host's folder: then the
    ''' language list is filled from the Lingue.xml beside the tests, by the Util.CaricaCombo call
    ''' Avvio_Load makes.
    ''' </summary>
    Public Function MostraAvvio() As DorveNia.Avvio
        Dim a = Avvio()
        a.Show()
        Application.DoEvents()
        Errori.RemoveAll(Function(ex) TypeOf ex Is FileNotFoundException AndAlso ex.Message.Contains("Lingue.xml"))
        Dim lingue = C(Of ComboBox)(a, "cmbLingua")
        If lingue.Items.Count = 0 Then
            Dim dts As New Data.DataSet
            dts.ReadXml(Path.Combine(Cartella, "Lingue.xml"))
            Util.CaricaCombo(lingue, dts, "it-it", False, "-- Selezionare --", False)
        End If
        Return a
    End Function

    ''' <summary>Logs in on Avvio with codice and returns the Main it shows.</summary>
    Public Function ApriMain(codice As String) As Main
        Dim a = MostraAvvio()
        C(Of TextBox)(a, "txtGestore").Text = codice
        Clic(a, "cmdConferma")
        Return Application.OpenForms.OfType(Of Main)().Single(Function(f) f.Visible)
    End Function

    Public Function TestoMessaggio(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", Privato).GetValue(f))
    End Function

    ''' <summary>Answers a file dialog (Mono's DialogForm) with nome.</summary>
    Public Sub ScegliFile(f As Form, nome As String)
        Dim fd = f.GetType().GetField("owner", Privato).GetValue(f)
        CType(GetType(FileDialog).GetField("fileNameComboBox", Privato).GetValue(fd), ComboBox).Text = nome
        CType(GetType(FileDialog).GetField("openSaveButton", Privato).GetValue(fd), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs azione and returns the text of the message box it shows (closing it), or Nothing.
    ''' Mono's message box is a Form among Application.OpenForms with its text in msgbox_text.
    ''' </summary>
    Public Function Messaggio(azione As Action) As String
        Using r As New Risposte With {.Risposta = DialogResult.OK}
            azione()
            Application.DoEvents()
            Return r.Testi.FirstOrDefault()
        End Using
    End Function

    ''' <summary>
    ''' While alive, answers every message box (shown on any thread) with Risposta, keeping its
    ''' text, every file dialog with NomeFile (if set) and the program's other modal dialogs with
    ''' Dialogo (if set), each once.
    ''' </summary>
    Public NotInheritable Class Risposte
        Implements IDisposable
        Public ReadOnly Testi As New List(Of String)
        Public Risposta As DialogResult = DialogResult.Yes
        Public NomeFile As String
        Public Dialogo As Action(Of Form)
        Private ReadOnly Visti As New HashSet(Of Form)
        Private WithEvents Orologio As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

        Private Sub Guarda() Handles Orologio.Tick
            For Each f In Aperte().Where(Function(x) x.Visible AndAlso Not Visti.Contains(x))
                If f.GetType().Name = "MessageBoxForm" Then
                    Visti.Add(f)
                    Testi.Add(TestoMessaggio(f))
                    Dim r = Risposta
                    f.BeginInvoke(New Action(Sub() f.DialogResult = r))
                ElseIf f.GetType().Name = "DialogForm" AndAlso NomeFile IsNot Nothing Then
                    Visti.Add(f)
                    ScegliFile(f, NomeFile)
                ElseIf f.Modal AndAlso Dialogo IsNot Nothing AndAlso f.GetType().Name <> "DialogForm" Then
                    Visti.Add(f)
                    Dialogo(f)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Orologio.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' At the end of the run: unplugs, closes the forms, ends the UI thread and the SOAP stand-in,
    ''' removes the run's own temporary folder.
    ''' </summary>
    Public NotInheritable Class Chiusura
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            Esegui(Sub() Avvio().Close())
            Coda.CompleteAdding()
            Filo.Join(TimeSpan.FromSeconds(10))
            Servizi.Dispose()
            Try
                If Path.GetFileName(Path.GetDirectoryName(Usb)).StartsWith("dorvenia-tests-") Then Directory.Delete(Path.GetDirectoryName(Usb), True)
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Module
