' Every selection in the tree, whether made by the user or by code, flows through trv_AfterSelect
' into AttivaScheda. AttivaScheda sets the polling timers, drops stale USB connection objects and
' reuses or builds the panel inside sp3.Panel2. Three timers poll for Cydetro, Bi and Js hardware
' only while the root node is selected. A device that connects gets its node selected in code, so
' the same AttivaScheda path stops polling and shows that device. Closing, hiding or choosing the
' root brings the tree back to the root, which restarts polling. Load must build the device list,
' resources, logging and updater before the tree, and the GetComando functions fill frames from
' Cydetro panel controls or from passed values.
Imports log4net
Imports System.IO
Imports UsbIoInterface2
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Imports DorveNia.widuserver
Imports DorveNia.Declaration
Imports DorveNia.utility
Imports System.ComponentModel

''' <summary>
''' This is the main window. It polls for Cydetro and Bi USB devices while the root node is selected,
''' shows device and card panels from the tree, and builds 32-byte device command frames.
''' </summary>
Public Class Main

    ''' <summary>
    ''' Filled by CaricaDispositiviGestiti on every Load with one entry per device kind. In this
    ''' class only the Js entry is read, by AttivaScheda, to get the VID and PID of a new Js panel.
    ''' </summary>
    Public Dispositivi As List(Of DispositiviGestiti)
#Region "Proprieta'"
    ''' <summary>
    ''' Operator code handed to every Cydetro, Bi and Js panel, both when a panel is created and
    ''' again when it is reused or the form becomes visible. It stays 0 unless the second
    ''' constructor sets it.
    ''' </summary>
    Public Property Gestore As Long = 0
    ''' <summary>
    ''' Declared without a type, so padre, Vid, Dock and ProfiloSalvato on it are late-bound and
    ''' checked only at run time. It holds the panel AttivaScheda or AttivaSottoProfiliCydetro
    ''' showed last, and Nothing at the root.
    ''' </summary>
    Public ActivePanel
    ''' <summary>
    ''' Card panel placed inside the Bi panel's pnlProfili. It is also untyped and late-bound, and a
    ''' new instance replaces it each time a Bi or card node is chosen.
    ''' </summary>
    Public SubActivePanel
    ''' <summary>
    ''' Shared by all instances of the form and replaced with a new object on every Load.
    ''' </summary>
    Public Shared utente As widuserver.utente
    Public Shared utente_js As utente_db
    ''' <summary>
    ''' Passed to each panel and card constructor so they localise the same way as the form. It is
    ''' also the resource base name suffix used by LocalizeIT.
    ''' </summary>
    Public Property culture As String = "it-it"
    ''' <summary>
    ''' Set by LocalizeIT. CaricaTreeView reads node captions from it, so it must exist before the
    ''' tree is built.
    ''' </summary>
    Public cult As ResourceManager
    ''' <summary>
    ''' Created lazily by the Cydetro timer and set to Nothing whenever a non-root node is chosen,
    ''' so the next poll at the root starts with a new connection object.
    ''' </summary>
    Public CydetroUSBDevice As UsbIoInterface2.HidConnection
    Public BiUSBDevice As UsbIoInterface2.HidConnection64
    Public JsUSBDevice As UsbIoInterface2.JsHidConnection64
    ''' <summary>
    ''' These IDs are untyped strings. The timers prefix them with "&amp;H", so Cydetro_VID becomes
    ''' "&amp;H1971" in the connect call, and the same values are copied into Dispositivi and into
    ''' new Cydetro panels.
    ''' </summary>
    Private Cydetro_VID = "1971"  'VL_APPL
    Private Cydetro_PID = "04"  'VL_APPL
    Private Bi_VID = "1980"  'VL_APPL
    Private Bi_PID = "01"  'VL_APPL
    Private Js_VID = "1981"  'IDs of the Js stand-in (the real ones are unknown)
    Private Js_PID = "01"
    ''' <summary>
    ''' While True, tree selections do not reach AttivaScheda through trv_AfterSelect, although the
    ''' tree still changes its selection.
    ''' </summary>
    Public CalledByCard As Boolean = False

    ''' <summary>
    ''' Created in VerificaUpdate after Logger.Setup. The updater handlers write to it, so it must
    ''' be set before the updater raises events.
    ''' </summary>
    Dim log As log4net.ILog

    ''' <summary>
    ''' Created in VerificaUpdate. Load and the status strip click call ForzaRicontrolloUpdate on
    ''' it, which needs VerificaUpdate to have got past the constructor call without an exception.
    ''' </summary>
    Private appUpdater As Updater.InterUpdater
#End Region

#Region "Costruttori"
    ''' <summary>
    ''' Leaves Gestore at 0 and culture at "it-it".
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Stores the operator code and culture before Load runs, so LocalizeIT and the first panels
    ''' built use them.
    ''' </summary>
    Public Sub New(CodiceGestore As Long, Lingua As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Gestore = CodiceGestore
        culture = Lingua
    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' A close request on a visible form becomes a hide. The close is cancelled, the root is
    ''' selected, which runs AttivaScheda through AfterSelect and restarts polling, and then the
    ''' form hides. A form that is already hidden closes normally.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Visible Then
            e.Cancel = True
            trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)
            Me.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Clears the list first, so a second Load does not add duplicates. Each entry pairs a display
    ''' name and an IDDevice key with the VID and PID fields. Dispositivi must already be a list,
    ''' which Main_Load ensures.
    ''' </summary>
    Private Sub CaricaDispositiviGestiti()
        Dispositivi.Clear()
        Dim dispositivo As DispositiviGestiti = Nothing
        dispositivo = New DispositiviGestiti
        dispositivo.Nome = "Widù"
        dispositivo.IDDevice = "Cydetro"
        dispositivo.VID = Cydetro_VID
        dispositivo.PID = Cydetro_PID
        Dispositivi.Add(dispositivo)
        dispositivo = Nothing
        dispositivo = New DispositiviGestiti
        dispositivo.Nome = "Bi"
        dispositivo.IDDevice = "Bi"
        dispositivo.VID = Bi_VID
        dispositivo.PID = Bi_PID
        Dispositivi.Add(dispositivo)
        dispositivo = New DispositiviGestiti
        dispositivo.Nome = "Js"
        dispositivo.IDDevice = "Js"
        dispositivo.VID = Js_VID
        dispositivo.PID = Js_PID
        Dispositivi.Add(dispositivo)
    End Sub
    ''' <summary>
    ''' Order matters here. LocalizeIT must set cult before CaricaTreeView reads captions, and
    ''' VerificaUpdate must create log and appUpdater before ForzaRicontrolloUpdate is called. The
    ''' timers start last, after the tree has its root selected, because each tick reads
    ''' trv.SelectedNode.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both branches end in CaricaDispositiviGestiti. The list is created only when it does not
        ' exist yet.
        If Not IsNothing(Dispositivi) Then
            CaricaDispositiviGestiti()
        Else
            Dispositivi = New List(Of DispositiviGestiti)
            CaricaDispositiviGestiti()
        End If
        LocalizeIT(culture)

        VerificaUpdate()
        utente = New widuserver.utente
        AbilitaLetturaScrittura(False)
        toolver.Text = "ver. " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        CaricaTreeView()

        appUpdater.ForzaRicontrolloUpdate()

        'GESTIONE TIMER PER INTERFACCIAMENTO USB
        tmrConnectionCydetro.Enabled = True
        ' Bi and Js polling start together with Cydetro, and each tick acts only while the root
        ' node is selected.
        tmrConnectionBi.Enabled = True
        tmrConnectionJs.Enabled = True
    End Sub
#End Region

#Region "Localizzazione"
    ''' <summary>
    ''' Changes the UI culture of the current thread, which during Load is the form's thread, then
    ''' builds the resource manager and refreshes the form texts.
    ''' </summary>
    Private Sub LocalizeIT(culture As String)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        ' The resource base name is built from the culture: for "it-it" it is "DorveNia.it-it".
        ' Lookups ignore key case. An unknown culture name makes CultureInfo throw.
        cult = New ResourceManager("DorveNia." & culture, GetType(Main).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Only the window title and the tree title are set here, while the node captions come from
    ''' cult in CaricaTreeView. ResourceManager.GetString returns Nothing for a missing key rather
    ''' than throwing.
    ''' </summary>
    Private Sub CaricaLingua()
        Me.Text = cult.GetString("Main_title")
        lblTitoloTreeView.Text = cult.GetString("Titolo_tree")
    End Sub
#End Region

#Region "Update"

    ''' <summary>
    ''' Logging and the updater are set up in one try block, and any exception is swallowed, which
    ''' can leave log or appUpdater as Nothing for later callers. The NSIS version file is rewritten
    ''' only when the executable path contains one of the strings tested below.
    ''' </summary>
    Private Sub VerificaUpdate()
        Try
            'ESEMPIO CODICE PER EFFETTUARE UPDATE
            Dim dirProgramma = Reflection.Assembly.GetExecutingAssembly().Location
            Logger.Setup()
            log = LogManager.GetLogger("main")

            log.Info("Verifica Update versione locale: " & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString)
            toolver.Text = "ver. " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
            appUpdater = New Updater.InterUpdater(Me, Updater.IdApplicazione.DorveNia, "DorveNia.exe", "Sv Manager", "AlsaDex\\Sv Manager", culture)
            appUpdater.IdGestoreWeb = 2

            'SCRITTURA STATUS UPDATE
            AddHandler appUpdater.ProgressChanged, AddressOf SetUpdateStatus
            'SCRITTURA STATUS UPDATE
            AddHandler appUpdater.LogChangedWarn, AddressOf SetLogW
            AddHandler appUpdater.LogChangedError, AddressOf SetLogE
            If dirProgramma.Contains("Visual Studio 2010") Or dirProgramma.Contains("bin\\Debug") Or dirProgramma.Contains("bin\\Release") Then
                ScriviVersione()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Raised by the updater, possibly off the form's thread, so the label change is marshalled
    ''' with Invoke. If Invoke throws, for example because the form has no handle yet or is
    ''' disposed, the status line is lost and nothing is logged.
    ''' </summary>
    Private Sub SetUpdateStatus(sender As Object, progress As String)
        Try
            Me.Invoke(New Action(Sub()
                                     toolUpdate.Text = progress
                                     log.Debug(progress)
                                 End Sub))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Takes the message first and the sender second, the order the LogChangedWarn event uses. The
    ''' log line is the sender's ToString, a space and the message.
    ''' </summary>
    Private Sub SetLogW(mex As String, sender As Object)
        log.Warn(sender.ToString & " " & mex)
    End Sub

    ''' <summary>
    ''' Passes the exception itself as well as its message, so log4net records the exception details
    ''' with the entry.
    ''' </summary>
    Private Sub SetLogE(mex As Exception, sender As Object)
        log.Error(sender.ToString & " " & mex.Message, mex)
    End Sub

    'PROPRIETA' PER FORZARE UPDATE DA STATUSTRIP
    Private Sub toolUpdate_Click(sender As Object, e As EventArgs) Handles toolUpdate.Click
        appUpdater.ForzaRicontrolloUpdate()
    End Sub

    'SCRITTURA IN FILE NSH (X COSTRUZIONE SETUP CON NSIS) LA VERSIONE DEL PROGETTO DI VS
    Private Sub ScriviVersione()
        ' The path is relative and resolves against the current directory, three levels up into
        ' "file x update\file setup". The file is overwritten in the system default encoding with
        ' two NSIS !define lines: VERSION holds the assembly version in quotes, and OUTFILENAME
        ' refers to it through ${VERSION}. An exception here is caught by VerificaUpdate.
        Dim fileWriter As StreamWriter
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter("..\..\..\file x update\file setup\VersionInfo.nsh", False, System.Text.Encoding.Default)
        fileWriter.WriteLine("!define VERSION """ & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString & """")
        fileWriter.WriteLine("!define OUTFILENAME ""..\DorveNiaSetup-${VERSION}""")
        fileWriter.Close()
    End Sub

#End Region

#Region "PanelEvents"
    ''' <summary>
    ''' Detaching AfterSelect stops the SelectedNode changes below from running AttivaScheda while
    ''' the tree is half built. SelectedNode acts as an insertion cursor: each Add goes under
    ''' whichever node is selected at that moment, so reselecting the root between groups decides
    ''' where Bi and Js land. The method ends with the root selected and the handler attached again.
    ''' </summary>
    Public Sub CaricaTreeView()
        RemoveHandler trv.AfterSelect, AddressOf trv_AfterSelect
        trv.ImageList = ImgTreeView24

        trv.Nodes.Clear()
        ' The root key "Programmazione" is what the timers, FormClosing, VisibleChanged and the
        ' polling Case in AttivaScheda look for, so it must not change alone.
        trv.Nodes.Add("Programmazione", cult.GetString("Soluzioni"), 0, 0)
        trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)

        ' The image indexes refer to ImgTreeView24: 11 is cydetro_t, 12 is bi.fw, 13 is js_logo_24
        ' and 9 is Setupcardthumb. The node keys must match the Case names in AttivaScheda.
        trv.SelectedNode.Nodes.Add("Cydetro", "Cydetro", 11, 11)
        trv.SelectedNode = trv.Nodes.Find("Cydetro", True)(0)
        ' Must run after the Cydetro node is added, since CaricaProfiliCydetro finds that node by
        ' key.
        CaricaProfiliCydetro()

        trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)
        trv.SelectedNode.Nodes.Add("Bi", "Bi", 12, 12)
        trv.SelectedNode = trv.Nodes.Find("Bi", True)(0)
        trv.SelectedNode.Nodes.Add("bi_setup", cult.GetString("Setup_card_bi"), 9, 9)
        trv.SelectedNode.Nodes.Add("bi_operatore", cult.GetString("Operatore_card_bi"), 6, 6)
        trv.SelectedNode.Nodes.Add("bi_prepagata", cult.GetString("Prepagata_card_bi"), 7, 7)
        trv.SelectedNode.Nodes.Add("bi_postpagata", cult.GetString("Postpagata_card_bi"), 7, 7)
        trv.SelectedNode.Nodes.Add("bi_reader", cult.GetString("Reader_card_bi"), 8, 8)
        trv.SelectedNode.Nodes.Add("bi_clone", cult.GetString("Clone_card_bi"), 4, 4)
        trv.SelectedNode.Nodes.Add("bi_monouso", cult.GetString("Monouso_card_bi"), 5, 5)
        trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)

        trv.SelectedNode.Nodes.Add("Js", "Js", 13, 13)
        trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)

        AddHandler trv.AfterSelect, AddressOf trv_AfterSelect

    End Sub
    ''' <summary>
    ''' Each *.svdf file in the program folder becomes one child of the Cydetro node, and with no
    ''' such file the node has no children. Find(...)(0) throws if the Cydetro node is missing.
    ''' </summary>
    Private Sub CaricaProfiliCydetro()
        Dim LibDir As New DirectoryInfo(Application.StartupPath)
        Dim fileList() As FileInfo = LibDir.GetFiles("*.svdf")
        Dim trNode As TreeNode = trv.Nodes.Find("Cydetro", True)(0)
        For Each trovato As FileInfo In fileList
            XMLUtil.Util.xmlfilename() = Application.StartupPath & "\" & trovato.Name
            ' The key format "Cydetro:" & file name is what AttivaScheda splits on, so both must change
            ' together. xmlfilename is shared state and must be set before each MYget. The node shows
            ' the Nome stored in the file.
            trNode.Nodes.Add("Cydetro:" & Path.GetFileNameWithoutExtension(trovato.Name), XMLUtil.Util.MYget("Nome"), 9, 9)
        Next
    End Sub
    ''' <summary>
    ''' Passes every selection to AttivaScheda with no message, customer code 0, aValore False and
    ''' SelectNode True, so the node is selected again and its panel activated.
    ''' </summary>
    Public Sub trv_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        If Not CalledByCard Then
            Me.AttivaScheda(e.Node, Nothing, 0, False, True)
        End If
    End Sub
    Public Sub AbilitaLetturaScrittura(Status As Boolean)
    End Sub
#End Region

#Region "Programmazione USB"
    ''' <summary>
    ''' Looks only at direct children of Panel2 and compares each Name in full. A child whose Name
    ''' equals the argument is shown, and every other child is hidden. Profile panels are named
    ''' "Cydetro:" plus Nome, so passing "Cydetro" hides them.
    ''' </summary>
    Private Sub nascondiControlli(NomePannelloAttivo As String)
        For Each tempControl As Control In sp3.Panel2.Controls
            If tempControl.Name = NomePannelloAttivo Then
                tempControl.Visible = True
            Else
                tempControl.Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' With SelectNode False it only suspends and resumes layout and detaches and reattaches
    ''' AfterSelect. Otherwise it selects the node again and then, by node key, sets the polling
    ''' timers, drops connections and reuses or creates the panel before showing it alone. The
    ''' handler stays detached throughout, so the reselection inside does not call back into this
    ''' method.
    ''' </summary>
    Public Sub AttivaScheda(ByVal Nodo As TreeNode, ByVal Messaggio() As Byte, CodiceCliente As Integer, aValore As Boolean, SelectNode As Boolean)
        'aValore dice se attivare o se fare risultare non assegnata la card
        Me.SuspendLayout()
        RemoveHandler trv.AfterSelect, AddressOf trv_AfterSelect
        If SelectNode Then

            ' A node key missing from the tree makes Find(...)(0) throw. The exception is
            ' swallowed, the selection stays as it was, and the Select Case below still runs on
            ' Nodo.Name.
            Try
                Me.ActivePanel = Nothing
                trv.SelectedNode = trv.Nodes.Find(Nodo.Name, True)(0)
                ' The picture is hidden on every selection, and each device and card Case shows it
                ' again.
                pictureBox2.Visible = False
            Catch ex As Exception
            End Try

            Select Case Nodo.Name
                Case Is = "Programmazione"
                    ' Only at the root do the Cydetro, Bi and Js timers poll.
                    tmrConnectionCydetro.Enabled = True
                    tmrConnectionBi.Enabled = True
                    tmrConnectionJs.Enabled = True
                    ' Panels are hidden, not removed, so the next device choice can reuse them.
                    Me.nascondiControlli("")
                    Me.ActivePanel = Nothing
                    Me.SubActivePanel = Nothing
                ' Cydetro and Bi polling stop and their connection references are dropped. The Js
                ' timer is left as it is, but its ticks do nothing away from the root.
                Case Is = "Cydetro"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    ' A panel is reused only if one named "Cydetro" is already in Panel2. Otherwise a
                    ' new one is created and added, and its Name decides whether it is found next
                    ' time.
                    If Me.sp3.Panel2.Controls.Find("Cydetro", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Cydetro", True)(0)
                        ' A reused panel has its Gestore and culture refreshed, since either may
                        ' have changed after the panel was made.
                        CType(Me.ActivePanel, Cydetro).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Cydetro).culture = culture
                    Else
                        Me.ActivePanel = New Cydetro(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.ActivePanel.Vid = Cydetro_VID
                        Me.ActivePanel.Pid = Cydetro_PID
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Cydetro")
                ' Unlike the Cydetro and Bi Cases, this Case also stops the Js timer and drops
                ' JsUSBDevice. The IDs come from the Dispositivi entry keyed "Js", so Dispositivi
                ' must be loaded: Find returns Nothing for a missing key, and reading VID then
                ' throws.
                Case Is = "Js"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    tmrConnectionJs.Enabled = False
                    Me.JsUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Js", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Js", True)(0)
                        CType(Me.ActivePanel, Js).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Js).culture = culture
                    Else
                        Me.ActivePanel = New Js(Me.Gestore, culture)
                        CType(Me.ActivePanel, Js).Vid = Dispositivi.Find(Function(d) d.IDDevice = "Js").VID
                        CType(Me.ActivePanel, Js).Pid = Dispositivi.Find(Function(d) d.IDDevice = "Js").PID
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        CType(Me.ActivePanel, Js).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Js).culture = culture
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Js")
                ' The Bi node and every card key follow the same steps. The single panel named
                ' "Bi" is reused or created, and pnlProfili is cleared so that a freshly built
                ' card panel is its only content. The active profile label and code are then
                ' copied from that card's title and Profilo. The Bi node itself shows the
                ' bi_update card.
                Case Is = "Bi"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    ' Reset before the new card sets its own Profilo. The card Cases below simply
                    ' overwrite the value.
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = 0
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_update(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_update).Profilo
                    ' While the Bi panel has no USB device, the confirm button and the
                    ' multiple-programming box and label keep their current state. Otherwise all
                    ' three follow isConnected.
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps as the Bi Case with a bi_setup card. Here the panels are hidden
                ' before the picture is shown, which leaves the same end state.
                Case Is = "bi_setup"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.nascondiControlli("Bi")
                    Me.pictureBox2.Visible = True
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_setup(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    ' The cast type must match the card class created above. A Case copied without
                    ' changing it throws InvalidCastException at run time.
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_setup).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_operatore card panel.
                Case Is = "bi_operatore"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_operatore(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_operatore).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_prepagata card panel.
                Case Is = "bi_prepagata"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_prepagata(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_prepagata).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_postpagata card panel.
                Case Is = "bi_postpagata"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_postpagata(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_postpagata).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_reader card panel.
                Case Is = "bi_reader"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_reader(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_reader).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_clone card panel.
                Case Is = "bi_clone"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_clone(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_clone).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Same steps with a bi_monouso card panel.
                Case Is = "bi_monouso"
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Me.ActivePanel = Nothing
                    If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                        Me.ActivePanel = Me.sp3.Panel2.Controls.Find("Bi", True)(0)
                        CType(Me.ActivePanel, Bi).Gestore = Me.Gestore
                        CType(Me.ActivePanel, Bi).culture = culture
                    Else
                        Me.ActivePanel = New Bi(Me.Gestore, culture)
                        Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                        Me.ActivePanel.padre = Me
                        Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
                    End If
                    Me.pictureBox2.Visible = True
                    Me.nascondiControlli("Bi")
                    Me.SubActivePanel = Nothing
                    Me.SubActivePanel = New bi_monouso(culture)
                    Me.SubActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
                    Me.SubActivePanel.padre = Me.ActivePanel
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Clear()
                    CType(Me.ActivePanel, Bi).pnlProfili.Controls.Add(Me.SubActivePanel)
                    CType(Me.ActivePanel, Bi).lblActiveProfile.Text = Me.SubActivePanel.title
                    CType(Me.ActivePanel, Bi).ActiveProfileCode = CType(Me.SubActivePanel, bi_monouso).Profilo
                    If Not IsNothing(CType(Me.ActivePanel, Bi).USBDevice) Then
                        CType(Me.ActivePanel, Bi).btnConferma.Enabled = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).txtProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                        CType(Me.ActivePanel, Bi).lblProgMultipla.Visible = CType(Me.ActivePanel, Bi).USBDevice.isConnected
                    End If
                ' Any key not matched above is treated as a Cydetro profile node. Cydetro and Bi
                ' polling stop, but no panel is shown until the profile file has been read.
                Case Else
                    tmrConnectionCydetro.Enabled = False
                    Me.CydetroUSBDevice = Nothing
                    tmrConnectionBi.Enabled = False
                    Me.BiUSBDevice = Nothing
                    Dim tmpSplit As String()
                    ' Profile nodes are keyed "Cydetro:" plus the name of the file they came from, so
                    ' the file loaded below is that file: "Bar1.svdf" gets the key "Cydetro:Bar1".
                    ' A Nome containing ":" is cut at that colon. A key without ":" hides every
                    ' panel.
                    tmpSplit = Nodo.Name.Split(":")
                    If tmpSplit.Length = 1 Then
                        Me.nascondiControlli("")
                    Else
                        Dim tmpChar = tmpSplit(0)
                        Dim tmpName = tmpSplit(1)
                        ' If the first table of the loaded data has no rows,
                        ' AttivaSottoProfiliCydetro does nothing and the panels stay as they were.
                        AttivaSottoProfiliCydetro(utility.GetDatasetFromFile(Application.StartupPath & "\" & tmpName & ".svdf"))
                    End If
            End Select
        End If
        AddHandler trv.AfterSelect, AddressOf trv_AfterSelect
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Copies the first row of the first table into a profiloCydetro column by column, with
    ''' late-bound conversion, so a missing column or a DBNull that cannot convert throws.
    ''' CodiceMacchina is set blank rather than read. The profile is then shown in its own Cydetro
    ''' panel named "Cydetro:" plus Nome.
    ''' </summary>
    Public Sub AttivaSottoProfiliCydetro(Dts As DataSet)
        If Dts.Tables(0).Rows.Count > 0 Then
            Dim ProfiloScelto As New profiloCydetro
            ProfiloScelto.AbilitaCUT = Dts.Tables(0).Rows(0).Item("AbilitaCUT")
            ProfiloScelto.AbilitaDeconto = Dts.Tables(0).Rows(0).Item("AbilitaDeconto")
            ProfiloScelto.AbilitaStatistiche = Dts.Tables(0).Rows(0).Item("AbilitaStatistiche")
            ProfiloScelto.CodiceMacchina = ""
            ProfiloScelto.ModalitaServer = Dts.Tables(0).Rows(0).Item("ModalitaServer")
            ProfiloScelto.Nome = Dts.Tables(0).Rows(0).Item("Nome")
            ProfiloScelto.NumeroAzzeramento = Dts.Tables(0).Rows(0).Item("NumeroAzzeramento")
            ProfiloScelto.NumeroRicarica = Dts.Tables(0).Rows(0).Item("NumeroRicarica")
            ProfiloScelto.NumeroSottoscorta = Dts.Tables(0).Rows(0).Item("NumeroSottoscorta")
            ProfiloScelto.NumeroStatistiche = Dts.Tables(0).Rows(0).Item("NumeroStatistiche")
            ProfiloScelto.ValoreAntibump = Dts.Tables(0).Rows(0).Item("ValoreAntibump")
            ProfiloScelto.ValoreCUT = Dts.Tables(0).Rows(0).Item("ValoreCUT")
            ProfiloScelto.ValoreRicarica = Dts.Tables(0).Rows(0).Item("ValoreRicarica")
            ProfiloScelto.ValoreSottoscorta = Dts.Tables(0).Rows(0).Item("ValoreSottoscorta")
            ProfiloScelto.PrefissoStatistiche = Dts.Tables(0).Rows(0).Item("PrefissoStatistiche")
            ProfiloScelto.PrefissoRicarica = Dts.Tables(0).Rows(0).Item("PrefissoRicarica")
            ProfiloScelto.PrefissoSottoscorta = Dts.Tables(0).Rows(0).Item("PrefissoSottoscorta")
            ProfiloScelto.PrefissoAzzeramento = Dts.Tables(0).Rows(0).Item("PrefissoAzzeramento")
            'Resetta control
            Me.ActivePanel = Nothing
            ' The panel made at an earlier choice of this profile goes, so it neither shows nor polls.
            For Each Vecchio As Cydetro In Me.sp3.Panel2.Controls.Find("Cydetro:" & ProfiloScelto.Nome, False)
                ' Find returns a separate array, so disposing each found panel, which also removes
                ' it from Panel2.Controls, does not disturb the loop. A control with this name
                ' that is not a Cydetro makes the For Each cast throw.
                If Not IsNothing(Vecchio.USBDevice) Then Vecchio.USBDevice.disconnect()
                Vecchio.Dispose()
            Next
            ' A fresh Cydetro panel is built for each saved profile so that ProfiloSalvato is applied
            ' to a new control rather than to the one already shown.
            Me.ActivePanel = New Cydetro(Me.Gestore, culture)
            Me.ActivePanel.ProfiloSalvato = ProfiloScelto
            Me.ActivePanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ActivePanel.padre = Me
            Me.ActivePanel.Vid = Cydetro_VID
            Me.ActivePanel.Pid = Cydetro_PID
            ' This name replaces whatever the constructor set. The "Cydetro" lookups in LeggiDati,
            ' VisibleChanged and the Cydetro Case therefore never see profile panels, while the
            ' loop above finds this one the next time the same Nome is chosen. Two files with the
            ' same Nome share this slot, so choosing one disposes the other's panel.
            Me.ActivePanel.Name = "Cydetro:" & ProfiloScelto.Nome
            Me.sp3.Panel2.Controls.Add(Me.ActivePanel)
            Me.pictureBox2.Visible = True
            Me.nascondiControlli(Me.ActivePanel.Name)
        End If
    End Sub
    Public Sub AttivaSchedaCydetro()
    End Sub
    Private Sub btnConferma_Click(sender As Object, e As System.EventArgs)

    End Sub
#End Region

#Region "Gestione Dati"

    Public Shared Sub LeggiFWVersion()
    End Sub

#Region "Costruzione comandi"
    ''' <summary>
    ''' Builds a zero-filled 32-byte frame: start &amp;HFA, command &amp;HC0, SetGet 1 for a write
    ''' or 0 for a read, the trimmed number as a length followed by one byte per character, the
    ''' value at Arg_4_position and stop &amp;HAF. Example: Numero " 123 " and Valore 5 give length
    ''' 3, bytes 49, 50, 51 from Arg_1_position and 5 at Arg_4_position. Characters and Valore must
    ''' fit a byte, 0 to 255.
    ''' </summary>
    Public Function GetComandoNumeroeValoreRicaricaServer(Pannello As Cydetro, DecontoAbilitato As Boolean, Numero As String, Valore As Integer, Scrittura As Boolean) As Byte()
        Numero = Numero.Trim
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC0
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_0_position) = CType(Numero.Length, Byte)
        For i = 0 To Numero.Length - 1
            CMD(i + Arg_1_position) = CType(AscW(Numero.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(Int16.Parse(Valore), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoNumeroeValoreRicaricaServer = CMD
    End Function
    ''' <summary>
    ''' Always a write: command &amp;H21, SetGet 1 and 1 at Arg_4_position, with every other
    ''' argument byte 0.
    ''' </summary>
    Public Function GetComandoAzzeraBattute(Pannello As Cydetro) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H21
        CMD(SetGet_position) = &H1
        '******************
        CMD(Arg_4_position) = &H1
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoAzzeraBattute = CMD
    End Function
    ''' <summary>
    ''' Same layout as GetComandoAzzeraBattute, but with command &amp;H20.
    ''' </summary>
    Public Function GetComandoAzzeraDeconto(Pannello As Cydetro) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H20
        CMD(SetGet_position) = &H1
        '******************
        CMD(Arg_4_position) = &H1
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoAzzeraDeconto = CMD
    End Function
    ''' <summary>
    ''' With deconto disabled the value sent is 0, whatever the panel shows. Otherwise
    ''' numValoreSottoscorta is sent, and it must lie between 0 and 255 to fit Arg_4_position. No
    ''' number is sent, so Arg_0_position stays 0.
    ''' </summary>
    Public Function GetComandoValoreSottoscorta(Pannello As Cydetro, DecontoAbilitato As Boolean, Scrittura As Boolean) As Byte()
        Dim Valore As Integer
        If DecontoAbilitato Then
            Valore = Pannello.numValoreSottoscorta.Value
        Else
            Valore = 0
        End If
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC4
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_4_position) = CType(Int16.Parse(Valore), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoValoreSottoscorta = CMD
    End Function
    ''' <summary>
    ''' The number comes from txtNumAzzeramento when deconto is enabled and is "0" otherwise, but a
    ''' non-blank NumeroServer replaces either. Example: with deconto off and NumeroServer " 77 ",
    ''' Arg_0 gets 2 and the bytes 55, 55 follow. Command &amp;H10.
    ''' </summary>
    Public Function GetComandoNumeroAzzeramento(Pannello As Cydetro, DecontoAbilitato As Boolean, Scrittura As Boolean, Optional NumeroServer As String = "") As Byte()
        Dim Valore As String
        If DecontoAbilitato Then
            Valore = Pannello.txtNumAzzeramento.Text.Trim
        Else
            Valore = "0"
        End If
        NumeroServer = NumeroServer.Trim
        If NumeroServer.Length > 0 Then
            Valore = NumeroServer
        End If
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H10
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_0_position) = CType(Valore.Length, Byte)
        For i = 0 To Valore.Length - 1
            CMD(i + Arg_1_position) = CType(AscW(Valore.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(&H0, Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoNumeroAzzeramento = CMD
    End Function
    ''' <summary>
    ''' Same text layout as the azzeramento frame, with command &amp;H70 and no server override.
    ''' With deconto off the single character "0" is sent, so the length is 1 and the byte is 48.
    ''' </summary>
    Public Function GetComandoNumeroSottoscorta(Pannello As Cydetro, DecontoAbilitato As Boolean, Scrittura As Boolean) As Byte()
        Dim Valore As String
        If DecontoAbilitato Then
            Valore = Pannello.txtNumSottoscorta.Text.Trim
        Else
            Valore = "0"
        End If
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H70
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_0_position) = CType(Valore.Length, Byte)
        For i = 0 To Valore.Length - 1
            CMD(i + Arg_1_position) = CType(AscW(Valore.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(&H0, Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoNumeroSottoscorta = CMD
    End Function
    ''' <summary>
    ''' Panel-driven form of GetComandoNumeroeValoreRicaricaServer, with command &amp;HC6 instead of
    ''' &amp;HC0. With deconto off it sends number "0" (length 1, byte 48) and value 0.
    ''' </summary>
    Public Function GetComandoNumeroeValoreRicarica(Pannello As Cydetro, DecontoAbilitato As Boolean, Scrittura As Boolean) As Byte()
        Dim Valore As Integer
        Dim Numero As String
        If DecontoAbilitato Then
            Valore = Pannello.numValoreRicarica.Value
            Numero = Pannello.txtNumRicarica.Text.Trim
        Else
            Valore = 0
            Numero = "0"
        End If
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC6
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_0_position) = CType(Numero.Length, Byte)
        For i = 0 To Numero.Length - 1
            CMD(i + Arg_1_position) = CType(AscW(Numero.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(Int16.Parse(Valore), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoNumeroeValoreRicarica = CMD
    End Function
    ''' <summary>
    ''' Abilita True puts 1 at Arg_4_position and False puts 0. Command &amp;H23.
    ''' </summary>
    Public Function GetComandoAbilitaDeconto(Pannello As Cydetro, Abilita As Boolean, Scrittura As Boolean) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H23
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_4_position) = CType(IIf(Abilita, &H1, &H0), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoAbilitaDeconto = CMD
    End Function
    ''' <summary>
    ''' The flag is inverted: Autonoma True sends 0 and False sends 1. Command &amp;H22.
    ''' </summary>
    Public Function GetComandoModalita(Pannello As Cydetro, Autonoma As Boolean, Scrittura As Boolean) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H22
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_4_position) = CType(IIf(Autonoma, &H0, &H1), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoModalita = CMD
    End Function
    ''' <summary>
    ''' The value from numAntibump passes through its text form and Int16.Parse, and it must lie
    ''' between 0 and 255 to fit the byte. Command &amp;HCC.
    ''' </summary>
    Public Function GetComandoAntibump(Pannello As Cydetro, Scrittura As Boolean) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HCC
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_4_position) = CType(Int16.Parse(Pannello.numAntibump.Value), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoAntibump = CMD
    End Function
    ''' <summary>
    ''' Only the start byte, command &amp;HC8 and stop byte are set, so SetGet and every argument
    ''' byte stay 0.
    ''' </summary>
    Public Function GetComandoVersione(Pannello As Cydetro, Scrittura As Boolean) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC8
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoVersione = CMD
    End Function
    ''' <summary>
    ''' The trimmed code is left-padded with '0' to at least 8 characters, and exactly the first 8
    ''' are written from Arg_1_position. Arg_0_position stays 0, so no length is sent. Example: "42"
    ''' becomes "00000042", giving six bytes of 48 and then 52, 50. A 10-character code loses its
    ''' last two characters.
    ''' </summary>
    Public Function GetComandoCodiceMacchina(Pannello As Cydetro, Scrittura As Boolean) As Byte()
        Dim Valore As String
        Valore = Pannello.txtCodiceMacchina.Text.Trim.PadLeft(8, "0")
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC9
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        For i = 0 To 7
            CMD(i + Arg_1_position) = CType(AscW(Valore.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(&H0, Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoCodiceMacchina = CMD
    End Function
    ''' <summary>
    ''' A checked chkAbilitaStatistiche sends 1 and an unchecked one sends 0. Command &amp;HC3.
    ''' </summary>
    Public Function GetComandoAbilitaStatistiche(Pannello As Cydetro, Scrittura As Boolean) As Byte()
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &HC3
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_4_position) = CType(IIf(Pannello.chkAbilitaStatistiche.Checked, &H1, &H0), Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoAbilitaStatistiche = CMD
    End Function
    ''' <summary>
    ''' A non-blank NumeroStatistiche replaces the panel text. Unlike the other number frames there
    ''' is no deconto switch, so the panel text is sent even when deconto is off. Command &amp;H80.
    ''' </summary>
    Public Function GetComandoNumStatistiche(Pannello As Cydetro, Scrittura As Boolean, Optional NumeroStatistiche As String = "") As Byte()
        Dim Valore As String
        If NumeroStatistiche.Trim.Length > 0 Then
            Valore = NumeroStatistiche.Trim
        Else
            Valore = Pannello.txtNumStatistiche.Text.Trim
        End If
        '******************
        Dim CMD As Byte()
        ReDim CMD(31)
        '******************
        CMD(StartByte_position) = &HFA
        CMD(CMDCode_position) = &H80
        CMD(SetGet_position) = CType(IIf(Scrittura, &H1, &H0), Byte)
        '******************
        CMD(Arg_0_position) = CType(Valore.Length, Byte)
        For i = 0 To Valore.Length - 1
            CMD(i + Arg_1_position) = CType(AscW(Valore.ToCharArray(i, 1)(0)), Byte)
        Next
        '******************
        CMD(Arg_4_position) = CType(&H0, Byte)
        '******************
        CMD(StopByte_position) = &HAF
        GetComandoNumStatistiche = CMD
    End Function
#End Region

#Region "Gestione usb Cydetro"
    ''' <summary>
    ''' The search key "Cydetro" matches only the plain device panel, never the profile panels named
    ''' "Cydetro:" plus Nome.
    ''' </summary>
    Private Sub LeggiDati()
        Dim Lettura As New Gestore
        ' A Cydetro panel must already exist. Find(...)(0) throws IndexOutOfRangeException when there
        ' is none. The read runs as a modal dialog.
        Dim tmpPannello As Cydetro = CType(Me.sp3.Panel2.Controls.Find("Cydetro", True)(0), Cydetro)
        If Not IsNothing(tmpPannello) Then
            Lettura.ActionFor = tmpPannello
            Lettura.ActionForName = "Cydetro"
            Lettura.Scrittura = False
            Lettura.Operazione = Operation.ReadAll
            Lettura.ShowDialog()
        End If
    End Sub
    Private Sub btnLeggi_Click(sender As Object, e As EventArgs)
        LeggiDati()
    End Sub
    ''' <summary>
    ''' Runs on the form's thread. The timer is stopped while the tick works and restarted at the
    ''' end. When the device is already connected, selecting its node runs AttivaScheda, which
    ''' disables this timer, and the last line enables it again, but later ticks do nothing until
    ''' the root is selected. With no connection, connect starts and one of the three callbacks
    ''' reports the outcome.
    ''' </summary>
    Private Sub tmrConnectionCydetro_Tick(sender As System.Object, e As System.EventArgs) Handles tmrConnectionCydetro.Tick
        If trv.SelectedNode.Name = "Programmazione" Then
            tmrConnectionCydetro.Enabled = False
            If IsNothing(CydetroUSBDevice) Then
                CydetroUSBDevice = New UsbIoInterface2.HidConnection
            End If
            If Not CydetroUSBDevice.isConnected Then
                CydetroUSBDevice.connect("&H" & Cydetro_VID, "&H" & Cydetro_PID, New AsyncCallback(AddressOf WiduconnectionElapsed), New AsyncCallback(AddressOf WiduconnectionFailed), Nothing, New AsyncCallback(AddressOf WidudeviceDisconnected))
            Else
                Try
                    ' Invoke from the form's own thread runs the delegate at once. The root is
                    ' checked again inside it before the node changes.
                    Me.Invoke(New Action(Sub()
                                             If trv.SelectedNode.Name = "Programmazione" Then
                                                 tmrConnectionCydetro.Enabled = False
                                                 SelezionaNodoProdotto("Cydetro")
                                             End If
                                         End Sub))
                Catch ex As Exception
                End Try
            End If
            tmrConnectionCydetro.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The connect callbacks may arrive off the form's thread, so each one marshals through Invoke
    ''' and checks again that the root is still selected. After a disconnect or a failed attempt,
    ''' polling resumes. Any exception from Invoke, such as on a closed form, is dropped.
    ''' </summary>
    Private Sub WidudeviceDisconnected(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionCydetro.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables polling, so the next tick tries to connect again.
    ''' </summary>
    Private Sub WiduconnectionFailed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionCydetro.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On connection, polling stops and the Cydetro node is selected. Through AfterSelect this
    ''' shows the Cydetro panel and sets CydetroUSBDevice to Nothing.
    ''' </summary>
    Private Sub WiduconnectionElapsed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionCydetro.Enabled = False
                                         SelezionaNodoProdotto("Cydetro")
                                     End If
                                 End Sub))
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Gestione usb bi"
    ''' <summary>
    ''' Same flow as the Cydetro tick. A connected Bi device selects the "Bi" node, which shows the
    ''' Bi panel with the bi_update card.
    ''' </summary>
    Private Sub tmrConnectionBi_Tick(sender As System.Object, e As System.EventArgs) Handles tmrConnectionBi.Tick
        If trv.SelectedNode.Name = "Programmazione" Then
            tmrConnectionBi.Enabled = False
            If IsNothing(BiUSBDevice) Then
                BiUSBDevice = New UsbIoInterface2.HidConnection64
            End If
            If Not BiUSBDevice.isConnected Then
                ' This mirrors the Cydetro polling with hid64 and the Bi identifiers.
                BiUSBDevice.connect("&H" & Bi_VID, "&H" & Bi_PID, New AsyncCallback(AddressOf biconnectionElapsed), New AsyncCallback(AddressOf biconnectionFailed), Nothing, New AsyncCallback(AddressOf bideviceDisconnected))
            Else
                Try
                    Me.Invoke(New Action(Sub()
                                             If trv.SelectedNode.Name = "Programmazione" Then
                                                 tmrConnectionBi.Enabled = False
                                                 SelezionaNodoProdotto("Bi")
                                             End If
                                         End Sub))
                Catch ex As Exception
                End Try
            End If
            tmrConnectionBi.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-enables Bi polling if the root is still selected.
    ''' </summary>
    Private Sub bideviceDisconnected(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionBi.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Re-enables Bi polling so the next tick tries to connect again.
    ''' </summary>
    Private Sub biconnectionFailed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionBi.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Selecting "Bi" runs the Bi Case, which stops the timer and sets BiUSBDevice to Nothing.
    ''' </summary>
    Private Sub biconnectionElapsed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionBi.Enabled = False
                                         SelezionaNodoProdotto("Bi")
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Searches the whole tree and takes the first node with the key, so a missing key throws. The
    ''' assignment raises AfterSelect, which runs AttivaScheda.
    ''' </summary>
    Private Sub SelezionaNodoProdotto(ByVal Nome As String)
        trv.SelectedNode = trv.Nodes.Find(Nome, True)(0)
    End Sub

    ''' <summary>
    ''' Keeps the Avvio form visible exactly while this form is hidden.
    ''' </summary>
    Private Sub Main_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        My.Forms.Avvio.Visible = Not Me.Visible
        If Me.Visible Then
            ' Only panels that already exist get the current Gestore, the Bi and Js also the culture.
            If Me.sp3.Panel2.Controls.Find("Cydetro", True).Length > 0 Then
                DirectCast(Me.sp3.Panel2.Controls.Find("Cydetro", True)(0), Cydetro).Gestore = Me.Gestore
            End If
            If Me.sp3.Panel2.Controls.Find("Bi", True).Length > 0 Then
                DirectCast(Me.sp3.Panel2.Controls.Find("Bi", True)(0), Bi).Gestore = Me.Gestore
                DirectCast(Me.sp3.Panel2.Controls.Find("Bi", True)(0), Bi).culture = culture
            End If
            If Me.sp3.Panel2.Controls.Find("Js", True).Length > 0 Then
                DirectCast(Me.sp3.Panel2.Controls.Find("Js", True)(0), Js).Gestore = Me.Gestore
                DirectCast(Me.sp3.Panel2.Controls.Find("Js", True)(0), Js).culture = culture
            End If
        Else
            ' Returning to the root while hidden runs AttivaScheda through AfterSelect, which
            ' restarts Cydetro and Bi polling for the next time the form is shown.
            trv.SelectedNode = trv.Nodes.Find("Programmazione", False)(0)
            ' Panels are hidden rather than removed, so they are reused when the form is shown
            ' again.
            Me.nascondiControlli("")
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the Cydetro tick, using a JsHidConnection64. A connected Js device selects the
    ''' "Js" node, and the Js Case then stops this timer and sets JsUSBDevice to Nothing.
    ''' </summary>
    Private Sub tmrConnectionJs_Tick(sender As System.Object, e As System.EventArgs) Handles tmrConnectionJs.Tick
        If trv.SelectedNode.Name = "Programmazione" Then
            tmrConnectionJs.Enabled = False
            If IsNothing(JsUSBDevice) Then
                JsUSBDevice = New UsbIoInterface2.JsHidConnection64
            End If
            If Not JsUSBDevice.isConnected Then
                JsUSBDevice.connect("&H" & Js_VID, "&H" & Js_PID, New AsyncCallback(AddressOf JsconnectionElapsed), New AsyncCallback(AddressOf JsconnectionFailed), Nothing, New AsyncCallback(AddressOf JsdeviceDisconnected))
            Else
                Try
                    Me.Invoke(New Action(Sub()
                                             If trv.SelectedNode.Name = "Programmazione" Then
                                                 tmrConnectionJs.Enabled = False
                                                 SelezionaNodoProdotto("Js")
                                             End If
                                         End Sub))
                Catch ex As Exception
                End Try
            End If
            tmrConnectionJs.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Re-enables Js polling if the root is still selected.
    ''' </summary>
    Private Sub JsdeviceDisconnected(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionJs.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables Js polling so the next tick tries to connect again.
    ''' </summary>
    Private Sub JsconnectionFailed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionJs.Enabled = True
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Selecting "Js" runs the Js Case, which shows the Js panel and stops Js polling.
    ''' </summary>
    Private Sub JsconnectionElapsed(ByVal ar As System.IAsyncResult)
        Try
            Me.Invoke(New Action(Sub()
                                     If trv.SelectedNode.Name = "Programmazione" Then
                                         tmrConnectionJs.Enabled = False
                                         SelezionaNodoProdotto("Js")
                                     End If
                                 End Sub))
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
