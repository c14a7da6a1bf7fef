' Drives the firmware update screen for the Bi device. Constructors set up the UI helper, the data
' object and, when a language is given, the localized strings. On load it asks the parent form
' `padre` for device information and fills the model list. Picking a firmware file decrypts it,
' checks the model code in its header, reads the image and stores it as 32-byte packets in
' `MyData.FwPacket`, which `GetMyData` hands out. `SetInfo` shows device data, so `padre` must be
' assigned before the form loads or is refreshed.
Imports System.IO
Public Class bi_update
    Dim _culture As String = "it-it"
    ''' <summary>
    ''' Only sets defaults: `culture` stays "it-it" but no resources are loaded, so `cult` remains
    ''' Nothing.
    ''' </summary>
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 153
        If IsNothing(MyData) Then
            MyData = New BiUpdate
        End If

    End Sub

    ''' <summary>
    ''' `MyData` has no initializer, so this branch runs on construction and loads the resources for
    ''' `lingua` before the form is shown.
    ''' </summary>
    Sub New(ByVal lingua As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 153
        If IsNothing(MyData) Then
            MyData = New BiUpdate
            culture = lingua
            LocalizeIT(culture)
        End If


    End Sub
    Property culture As String
        Get
            Return _culture
        End Get
        Set(ByVal value As String)
            _culture = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the thread UI culture, builds `cult` for that culture, then applies the strings through
    ''' `CaricaLingua`, which needs `cult` already set.
    ''' </summary>
    Private Sub LocalizeIT(ByVal culture As String)
        Dim basename As String = "DorveNia." & culture & ".bi"
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)

        ' The base name depends on culture: "it-it" gives "DorveNia.it-it.bi", looked up in the
        ' assembly that holds bi_setup.
        cult = New System.Resources.ResourceManager(basename, GetType(bi_setup).Assembly)
        cult.IgnoreCase = True


        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Every `GetString` call in the form reads from this manager, so it must exist before `Load`.
    ''' </summary>
    Public cult As System.Resources.ResourceManager

    Public padre As Bi = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Public MyData As BiUpdate
    ''' <summary>
    ''' True only when the flash version shown is not "00.00"; it decides whether `cmdComando9` may
    ''' be shown.
    ''' </summary>
    Dim FwInFlash As Boolean = False
    Public Property Profilo As Integer = 0
#Region "Carica Lingua"
    ''' <summary>
    ''' Caricamento Lingua
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CaricaLingua()

        Title = cult.GetString("Firmware_update")
        ' Needs `Utility`, which both constructors create before any localization runs.
        Utility.CaricaLingueUI(Me, cult)
        GbFwUpdate.Text = cult.GetString("Aggiorna_fw")

    End Sub
#End Region

    Private Sub bi_update_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetInfo()
        CaricaComboDevice()
    End Sub
    ''' <summary>
    ''' Offers one model, value "1B"; that value drives the file filter and the header check on
    ''' load.
    ''' </summary>
    Private Sub CaricaComboDevice()
        cmbModelli.Items.Clear()

        Dim NewItem As SVListViewItem
        Dim NewItem2 As New SVListViewItem

        NewItem = New SVListViewItem
        NewItem.Text = cult.GetString("bi_device")
        NewItem.value = "1B"
        cmbModelli.Items.Add(NewItem)
        cmbModelli.DisplayMember = "Text"
        cmbModelli.ValueMember = "Value"
        cmbModelli.SelectedIndex = 0

    End Sub

    Private Sub cmdFileDisco_Click(sender As Object, e As EventArgs) Handles cmdFileDisco.Click
        Dim DialogOpenFile As New OpenFileDialog
        Dim Ix As Integer = 0
        Dim DataFile(Declaration.FW_Bi_PageLen) As Byte
        Dim SerialeFw As String = "00.00"
        Dim VersionFw As String = ""

        With DialogOpenFile
            ' Emptied first, so a cancelled or rejected file leaves no packets from an earlier
            ' file.
            MyData.FwPacket.Clear()
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True

            ' The filter only lists files whose names start with the model code, e.g. "1B*.bfw".
            .Filter = "Bi/Bip Firmware file (" & cmbModelli.SelectedItem.value & "*.bfw)|" & cmbModelli.SelectedItem.value & "*.bfw"
            .FilterIndex = 1
            .Title = "Firmware Update Bi/Bip"
            .ShowHelp = False
            .Multiselect = False
            If .ShowDialog(Me) = DialogResult.OK And (Not IsNothing(.FileName)) Then
                Dim DataStream As New MemoryStream
                Try
                    DataStream = FileUtil.DecryptFileToStream(.FileName, "FIRMWARE_FILE_KEY", VersionFw)
                    lblLoaded.Text = .FileName
                Catch ex As Exception
                    lblLoaded.Text = ""
                    MessageBox.Show(cult.GetString("fwfile_notvalid"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

                ' `VersionFw` is read here as the file's header text. Its second ';' field holds
                ' the model code in characters 0-1 and four characters from position 2. For
                ' example, "x;1B0102" gives model "1B" and `SerialeFw` "0102".
                If VersionFw.Split(";").Length > 1 Then
                    SerialeFw = VersionFw.Split(";")(1).Substring(2, 4)
                    VersionFw = VersionFw.Split(";")(1).Substring(0, 2)
                    MyData.BiFwVersion = SerialeFw
                    If VersionFw <> cmbModelli.SelectedItem.value Then
                        lblLoaded.Text = ""
                        MessageBox.Show(cult.GetString("fwmodel_non_compatibile"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Else
                    lblLoaded.Text = ""
                    MessageBox.Show(cult.GetString("fw_noncompatibile"), cult.GetString("Attenzione"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                Dim fsByold As New StreamReader(DataStream)


                If Not IsNothing(fsByold) Then

                    ' After this call, `Ix` is used as the count of image bytes to split into
                    ' packets.
                    DataFile = New fwupload.FirmwareImage().GetStreamBi(fsByold, Ix, SerialeFw)

                    MyData.FwPacket = GetPacketFwUpdateBi(DataFile, Ix)


                End If

            End If


        End With
    End Sub

    Public Function GetMyData() As BiUpdate
        Return MyData
    End Function

    ''' <summary>
    ''' Copies `fwdata` into 32-byte arrays and adds one all-0xFF filler packet when the packet
    ''' bytes don't end on a page boundary.
    ''' </summary>
    Private Function GetPacketFwUpdateBi(ByVal fwdata As Byte(), ByVal dataindex As Integer) As ArrayList
        Dim PacketIx As Integer = 0
        Dim Packets As New ArrayList
        ' Rounds up. With a packet length of 32, an index of 70 gives 2 full packets plus 1 for
        ' the remainder, so 3.
        PacketIx = CInt(Int(dataindex / Declaration.FW_Bi_USBPacketLen)) + IIf(dataindex Mod Declaration.FW_Bi_USBPacketLen > 0, 1, 0)
        Packets.Clear()
        Dim FwBuffer As New fwupload.FirmwareImage
        Dim MyFwPacket() As Byte
        For bs = 0 To PacketIx - 1
            ReDim MyFwPacket(31)
            For bo = 0 To Declaration.FW_Bi_USBPacketLen - 1
                MyFwPacket(bo) = fwdata(bs * Declaration.FW_Bi_USBPacketLen + bo)
            Next bo
            Packets.Add(MyFwPacket)

        Next bs

        Dim FillPacket() As Byte
        ReDim FillPacket(31)
        For bt = 0 To 31
            FillPacket(bt) = &HFF
        Next bt
        ' The filler is added at most once, whatever the shortfall to the next page.
        If PacketIx * Declaration.FW_Bi_USBPacketLen Mod Declaration.FW_Bi_PageLen <> 0 Then
            Packets.Add(FillPacket)
        End If
        Return Packets
    End Function


#Region "Visualizza Info Tastiera"

    ''' <summary>
    ''' Fills the labels from `MyData`. A Bi firmware version that parses as an integer once dots
    ''' are removed counts as a connected Bi. Otherwise the Bi fields are cleared and the command
    ''' button is hidden.
    ''' </summary>
    Private Sub VisualizzaInfo()
        If Not IsNothing(MyData) Then
            lblBipSerialValue.Text = MyData.BipSerial

            If MyData.FlashVersion = "00.00" Then
                lblFlashFwValue.Text = cult.GetString("NoFwInBip")
                FwInFlash = False
            Else
                lblFlashFwValue.Text = MyData.FlashVersion
                FwInFlash = True
            End If

            lblBipFwVersionValue.Text = MyData.BipFwVersion

            Dim TestNumBiFw As Integer
            If Int32.TryParse(MyData.BiFwVersion.Replace(".", ""), TestNumBiFw) Then
                lblBiFwVersionValue.Text = MyData.BiFwVersion
                lblBiSerialValue.Text = MyData.BiSerial
                cmdComando9.Visible = FwInFlash

            Else
                lblBiFwVersionValue.Text = ""
                lblBiSerialValue.Text = cult.GetString("NoBiConnected")
                cmdComando9.Visible = False
            End If
        End If
        ' Copies the profile code to the parent after every refresh.
        padre.ActiveProfileCode = MyData.CodiceProfilo
    End Sub

    ''' <summary>
    ''' Replaces the whole data object, including any firmware packets it held.
    ''' </summary>
    Public Sub SetInfo(ByVal NewInfo As BiUpdate)
        MyData = NewInfo
        VisualizzaInfo()
    End Sub
#End Region


    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Asks the parent to fetch device data only when a USB device exists and is connected.
    ''' Otherwise it blanks the labels.
    ''' </summary>
    Private Sub GetInfo()
        If Not IsNothing(padre.USBDevice) Then
            If padre.USBDevice.isConnected() Then
                padre.GetBipReadyInformation()

            Else
                PulisciInfo()
            End If
        Else
            PulisciInfo()
        End If
    End Sub
    Private Sub cmdGetInfo_Click(sender As Object, e As EventArgs) Handles cmdGetInfo.Click
        GetInfo()
    End Sub
    ''' <summary>
    ''' Also hides `cmdComando9`, so the command can't be sent without fresh info.
    ''' </summary>
    Private Sub PulisciInfo()
        cmdComando9.Visible = False
        lblBipSerialValue.Text = ""
        lblBiSerialValue.Text = ""
        lblFlashFwValue.Text = ""
        lblBipFwVersionValue.Text = ""
        lblBiFwVersionValue.Text = ""
    End Sub
    ''' <summary>
    ''' The click does nothing unless the parent's USB device exists and is connected.
    ''' </summary>
    Private Sub cmdComando9_Click(sender As Object, e As EventArgs) Handles cmdComando9.Click
        'chiama la sub che pilota il comando 9 dalla gestione indiretta
        If Not IsNothing(padre.USBDevice) Then
            If padre.USBDevice.isConnected() Then
                padre.InviaComandorunFromIndirect()
            End If
        End If

    End Sub

End Class
