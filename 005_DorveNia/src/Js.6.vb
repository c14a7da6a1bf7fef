' Handles the Js control's toolbar actions: opening a .jsc file, starting a new configuration,
' saving the configuration as JSON, and showing the key manager dialog. Opening turns the file
' into a JsDevice in MyJs and gives it to CaricaDati. Saving reads the form with
' PrelevaConfigurazioneForm, copies the result into MyJs, and serializes MyJs with a resolver that
' leaves out selected properties. The four public request methods follow one pattern: a command
' object builds a list of byte packets, each packet is added to CodaComandiUSB, then
' InitTrasmissioneDati gets the queue length and ScodaMessaggi(False) is called. Open, new and
' save keep FileNameopened and lblFileName in step.
Imports System.IO
Imports UtilityJson
Imports Newtonsoft.Json
Imports System
Imports System.Windows.Forms
Imports System.Collections.Generic


Partial Public Class Js : Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Nothing changes unless the dialog returns OK, so cancelling leaves MyJs, FileNameopened and
    ''' the form as they were.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        Dim TestoJson As String
        Dim fd As OpenFileDialog = New OpenFileDialog()

        ' The filter shows only .jsc files, the same extension cmdSaveas_Click writes.
        fd.Filter = "Js configuration file|*.jsc"
        fd.Title = "Seleziona una configurazione salvata"
        fd.Multiselect = False

        If (fd.ShowDialog() = DialogResult.OK) Then

            TestoJson = System.IO.File.ReadAllText(fd.FileName)
            'Selezionato un file da disco
            FileNameopened = fd.FileName
            lblFileName.Text = FileNameopened

            TestoJson = System.IO.File.ReadAllText(FileNameopened)
            ' The deserialized JsDevice replaces MyJs, and CaricaDati then fills the controls from
            ' it.
            MyJs = Newtonsoft.Json.JsonConvert.DeserializeObject(Of JsDevice)(TestoJson)
            CaricaDati(MyJs)
        End If
    End Sub


    ''' <summary>
    ''' Starts a new empty configuration; the previously opened file name is cleared.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmdNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuovo.Click

        FileNameopened = ""
        lblFileName.Text = FileNameopened
        'In the new configuration nothing is checked
        CaricaDati(Nothing)

    End Sub

    ''' <summary>
    ''' Builds MyJs from the form, serializes it with some properties left out, and writes it to a
    ''' path chosen by the user.
    ''' </summary>
    Private Sub cmdSaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveas.Click

        Dim TestoJson As String = ""

        'recupera la configurazione da visualizzare
        Dim cfg As SVJsConfiguration
        ' Of the form values, only Configurazione and ListaPrezzi are copied into MyJs; its other
        ' members keep whatever they held before.
        cfg = PrelevaConfigurazioneForm()

        'Solo in questo caso inserisco qui la configurazione e la lista prezzi in MyJs
        MyJs.Configurazione = cfg.Configurazione

        MyJs.ListaPrezzi = cfg.ListaPrezzi

        ' Create an instance of the class
        Dim renprp As RenameAndIgnoreProperty = New RenameAndIgnoreProperty()

        Dim singleDataPacket As JsUsbDataPacket = New JsUsbDataPacket
        Dim singleDataCmd As JsUsbDataCommand = New JsUsbDataCommand


        ' Use the methods to rename or ignore a property

        '--------------------------

        renprp.IgnoreProperty(MyJs.GetType(), "Gestore")
        ' The configuration's manager code and creation date are not written, and neither is
        ' Gestore on MyJs.
        renprp.IgnoreProperty(MyJs.Configurazione.GetType(), "CodiceGestore")
        renprp.IgnoreProperty(MyJs.Configurazione.GetType(), "DataCreazione")

        '-----------------------
        renprp.IgnoreProperty(singleDataPacket.GetType(), "Code")
        ' Ignoring works by type, so every JsUsbDataPacket or JsUsbDataCommand reached from MyJs
        ' is saved without these fields; the two instances exist only to supply their types.
        renprp.IgnoreProperty(singleDataPacket.GetType(), "Index")
        renprp.IgnoreProperty(singleDataPacket.GetType(), "SubCommand")
        renprp.IgnoreProperty(singleDataPacket.GetType(), "TotalTransmission")
        renprp.IgnoreProperty(singleDataPacket.GetType(), "DataLen")
        renprp.IgnoreProperty(singleDataPacket.GetType(), "Checksum")
        renprp.IgnoreProperty(singleDataPacket.GetType(), "Data")
        renprp.IgnoreProperty(singleDataCmd.GetType(), "needResponse")
        renprp.IgnoreProperty(singleDataCmd.GetType(), "Errore")
        renprp.IgnoreProperty(singleDataCmd.GetType(), "Status")

        ' Create instance of JsonSerializerSettings class, and set the ContractResolver property
        ' to an instance of our RenameAndIgnorePropertyResolver class
        Dim settings As JsonSerializerSettings = New JsonSerializerSettings()
        ' All the ignore rules are registered above before the resolver is attached here and used
        ' by SerializeObject.
        settings.ContractResolver = renprp
        ' Dates are written in ISO 8601 text form.
        settings.DateFormatHandling = Newtonsoft.Json.DateFormatHandling.IsoDateFormat

        ' Serialization and the save dialog run only when MyJs exists.
        If Not IsNothing(MyJs) Then
            TestoJson = Newtonsoft.Json.JsonConvert.SerializeObject(MyJs, settings)

            ' The save dialog appears whether or not a file is already open.
                Dim fd As SaveFileDialog = New SaveFileDialog
                fd.Filter = "Js configuration file|*.jsc"
                fd.Title = "Salva la configurazione su disco"
                fd.ShowDialog()
                ' If the dialog is cancelled, FileName stays empty and nothing is written.
                If fd.FileName <> "" Then
                    Dim writer As System.IO.StreamWriter
                    ' Passing False as the append flag means an existing file is overwritten, not
                    ' extended.
                    writer = My.Computer.FileSystem.OpenTextFileWriter(fd.FileName, False)
                    writer.WriteLine(TestoJson)
                    writer.Close()

                    ' The saved file becomes the current one only after a successful write.
                    FileNameopened = fd.FileName
                    lblFileName.Text = FileNameopened

                End If

        End If


    End Sub

    Private Sub cmdKeyManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeyManager.Click
        Dim Key As KeyManager


        ' The dialog is given the device data, this control and the logged user, which lets it
        ' reach the public request methods below.
        Key = New KeyManager(Me.MyJs, Me, UtenteJsLogged)
        ' kmActive is assigned before the modal ShowDialog call and still points to this dialog
        ' after it closes.
        kmActive = Key
        Key.ShowDialog()
    End Sub


    ''' <summary>
    '''   KeyManager Chiamata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RequestNewToken()

        Dim comando As New JsKeyRequestToken
        Dim ComandoBin As Byte()
        Dim ListaComandi As List(Of Byte())
        ListaComandi = New List(Of Byte())

        ' GetComando supplies the packet list and replaces the empty list created just above.
        ListaComandi = comando.GetComando()

        For Each ComandoBin In ListaComandi

            ' Packets are added in the command's order, behind any that are already queued.
            CodaComandiUSB.Enqueue(ComandoBin)
        Next

        ' The count covers the whole queue, including any packets that were queued earlier.
        InitTrasmissioneDati(CodaComandiUSB.Count, "")
        ScodaMessaggi(False)

    End Sub
    ''' <summary>
    '''   KeyManager Chiamata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LeggiChiave(ByVal CodiceGestoreChiave As Long, ByVal token As Integer)

        ' Without a tag and with False, JsKeyInfo is used here to read the key; ScriviChiave
        ' passes a tag and True.
        Dim comando As New JsKeyInfo(CodiceGestoreChiave, token, Nothing, False)
        Dim ComandoBin As Byte()
        Dim ListaComandi As List(Of Byte())
        ListaComandi = New List(Of Byte())

        ListaComandi = comando.GetComando()

        For Each ComandoBin In ListaComandi

            CodaComandiUSB.Enqueue(ComandoBin)
        Next

        InitTrasmissioneDati(CodaComandiUSB.Count, "")
        ScodaMessaggi(False)

    End Sub

    ''' <summary>
    '''  KeyManager Chiamata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetResetChiave(ByVal CodiceGestoreChiave As Long, token As Integer, ByVal SerialeCard As UInt32, ByVal write As Boolean, ByVal enableFirstLevel As Boolean, IdLicenza As Integer)

        ' Every argument, including the card serial number, the write flag, the first-level flag
        ' and the license id, goes into one KeyCodeReset command.
        Dim comando As New KeyCodeReset(CodiceGestoreChiave, token, SerialeCard, write, enableFirstLevel, IdLicenza)
        Dim ComandoBin As Byte()
        Dim ListaComandi As List(Of Byte())
        ListaComandi = New List(Of Byte())

        ListaComandi = comando.GetComando()

        For Each ComandoBin In ListaComandi

            CodaComandiUSB.Enqueue(ComandoBin)
        Next

        InitTrasmissioneDati(CodaComandiUSB.Count, "")
        ScodaMessaggi(False)

    End Sub


    ''' <summary>
    '''  KeyManager Chiamata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ScriviChiave(ByVal CodiceGestoreChiave As Long, ByVal Key As ITagGeneric, ByVal Token As Integer)

        ' This is the same JsKeyInfo command as LeggiChiave, but with the tag to write and True.
        Dim comando As New JsKeyInfo(CodiceGestoreChiave, Token, Key, True)
        Dim ComandoBin As Byte()
        Dim ListaComandi As List(Of Byte())
        ListaComandi = New List(Of Byte())

        ListaComandi = comando.GetComando()

        For Each ComandoBin In ListaComandi

            CodaComandiUSB.Enqueue(ComandoBin)
        Next

        InitTrasmissioneDati(CodaComandiUSB.Count, "")
        ScodaMessaggi(False)

    End Sub

End Class
