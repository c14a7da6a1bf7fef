' Classe per il passaggio di valori
Public Class Declaration


    ' Posizioni DEL PROTOCOLLO SERIALE
    Public Shared StartByte_position As Integer = 0
    ''' <summary>
    ''' Byte offsets count from 0 in the serial frame; every field here is shared and writable, so
    ''' reassigning one changes the layout for all code that reads it.
    ''' </summary>
    Public Shared CMDCode_position As Integer = 1
    ''' <summary>
    ''' SetGet_position shares offset 0 with StartByte_position.
    ''' </summary>
    Public Shared SetGet_position As Integer = 0
    Public Shared CodGest_position As Integer = 2
    Public Shared PacketNumber_position As Integer = 6
    ''' <summary>
    ''' Result sits at 4 and reason at 5; offset 4 is also DR_ACK_position.
    ''' </summary>
    Public Shared StatusFrame_result_position As Integer = 4
    Public Shared StatusFrame_reason_position As Integer = 5
    Public Shared DataStart_position As Integer = 8
    Public Shared Arg_0_position As Integer = 12
    Public Shared Arg_1_position As Integer = 13
    Public Shared Arg_4_position As Integer = 25
    ''' <summary>
    ''' StopByte_position 28 is the same offset as FW_Parityposition.
    ''' </summary>
    Public Shared StopByte_position As Integer = 28


    'Lunghezze Pacchetti
    Public Shared FW_USBPacketLen = 16
    ''' <summary>
    ''' 32 is twice FW_USBPacketLen, and a 64-byte page holds two of these packets.
    ''' </summary>
    Public Shared FW_Bi_USBPacketLen = 32
    Public Shared FW_Bi_PageLen = 64
    Public Shared FW_Parityposition = 28

    ' Versioni minime
    Public Shared Function MinimumVersionFwUpdate() As Version
        ' Version parses each part as an integer, so 09.00.00 compares as 9.0.0 and a 10.x version
        ' counts as newer.
        Return New Version("09.00.00")
    End Function
    Public Shared Function MinimumNoAutonomoVersion() As Version
        Return New Version("09.00.00")
    End Function


    ' Risposte POSIZIONALI
    Public Shared DR_PacketNumber_position As Integer = 5
    ''' <summary>
    ''' A5 and 5A are bitwise complements: A5 Xor 5A gives FF.
    ''' </summary>
    Public Shared DR_ACK As Integer = &HA5
    Public Shared DR_NACK As Integer = &H5A
    ''' <summary>
    ''' The three error codes are consecutive, &amp;H55 to &amp;H57.
    ''' </summary>
    Public Shared DR_CodiceGestoreErrato As Integer = &H55
    Public Shared DR_ComandoNonRiconosciuto As Integer = &H56
    Public Shared DR_TrasmissionError As Integer = &H57
    Public Shared DR_ACK_position As Integer = 4
    Public Shared DR_NumberLenPosition As Integer = 29 'Il byte 28 è lo stopbyte
    Public Shared DR_StartDataPosition As Integer = 11
    ''' <summary>
    ''' With DR_StartDataPosition at 11, these three names all resolve to offset 11; the firmware
    ''' version fills offsets 11 to 18 per DR_FWVersionLen.
    ''' </summary>
    Public Shared DR_NumberPosition As Integer = DR_StartDataPosition + 0
    Public Shared DR_NumMacchinaPosition As Integer = DR_StartDataPosition + 0 'Eliminato
    Public Shared DR_FWVersion As Integer = DR_StartDataPosition + 0 ' Modificato
    ''' <summary>
    ''' Offset 19 coincides with DR_Flag1Position, 21 with DR_ValRicarica and 23 with DR_ValCUT, so
    ''' the same bytes are reachable under both names.
    ''' </summary>
    Public Shared DR_ValoreDeconto As Integer = DR_StartDataPosition + 8
    Public Shared DR_ValoreErogazioni As Integer = DR_StartDataPosition + 10
    Public Shared DR_ValoreAzzeramenti As Integer = DR_StartDataPosition + 12
    Public Shared DR_FWVersionLen As Integer = 8
    Public Shared DR_NumMacchinaLen As Integer = 3 'Eliminato
    Public Shared DR_Flag0Position As Integer = DR_StartDataPosition + 7
    Public Shared DR_Flag1Position As Integer = DR_StartDataPosition + 8
    Public Shared DR_TimeAntibump As Integer = DR_StartDataPosition + 9
    Public Shared DR_ValRicarica As Integer = DR_StartDataPosition + 10
    Public Shared DR_ValSottoscorta As Integer = DR_StartDataPosition + 11
    Public Shared DR_ValCUT As Integer = DR_StartDataPosition + 12
    Public Shared DR_SerialNumberPosition As Integer = DR_StartDataPosition + 13
    Public Shared DR_SerialNumberLen As Integer = 7

    ''' <summary>
    ''' These are bit numbers 0 to 7 within one flag byte; as a mask, bit n is 1 shifted left n, so
    ''' DR_FlagCUT 7 corresponds to &amp;H80.
    ''' </summary>
    Public Shared DR_FlagDeconto As Integer = 0
    Public Shared DR_FlagServer As Integer = 1
    Public Shared DR_FlagStat As Integer = 2
    Public Shared DR_FlagSottoscorta As Integer = 3
    Public Shared DR_FlagAzzeraContatori As Integer = 4
    Public Shared DR_FlagAzzeraDeconto As Integer = 5
    Public Shared DR_FlagHardReset As Integer = 6
    Public Shared DR_FlagCUT As Integer = 7

    Enum BiCommandTypeCode
        SerialeBip = &H1
        ScriviCard = &H2
        CardLetta = &H3
        AnnullaOperazione = &H4
        BipReady = &H5
        FWUpdating = &H6
        BipConfigure = &H7
        FWUpdatingIndirect = &H8
        FwUpdating_runFromIndirect = &H9
    End Enum

    Enum BiProfiliCard
        Setup = &H5
        Operatore = &H3
        Monouso = &H4
        Reader = &H9
        Clone = &H8
        PrepagataValore = &H6
        PrepagataConsumazioni = &H1
        PostpagataValore = &H7
        PostpagataConsumazioni = &H2
        FwUpdate = &H99
    End Enum

    ''' <summary>
    ''' Each NACK code has the high bit set, &amp;H81 to &amp;H83, while ACK is &amp;H01.
    ''' </summary>
    Enum BiResultOperation
        ACK = &H1
        NACK = &H81
        NACK_ProfiloCardNonCorretto = &H82
        NACK_ComandoSconosciuto = &H83
        EOS = &HAA
        SOS = &HBB
        PIP = &HCC
    End Enum

    ' Codici Operazione Server
    Enum Operation
        ''' <summary>
        ''' Codes run 1 to 12 with no 0 member, so an unassigned Operation variable holds 0, which
        ''' matches no name.
        ''' </summary>
        ReadAll = 1
        WriteAll = 2
        ResetDeconto = 3
        ResetContatori = 4
        HardReset = 5
        ReadSerial = 6
        fwUpdate = 7
        ReadPacket = 8
        WritePacket = 9
        Resetgestore = 10
        InvioVersione = 11
        fwUpdateWeb = 12
    End Enum


    ' Destinazione dati Device
    ' UsbDeviceManager
    Public Shared JsUSBHeaderLen As Integer = 10
    Public Shared JsUSBCommandPacketLen As Integer = 64
    ''' <summary>
    ''' 64 minus the 10 header bytes leaves 54 data bytes per packet.
    ''' </summary>
    Public Shared JsUSBDataMaxLenght As Integer = JsUSBCommandPacketLen - JsUSBHeaderLen
    Public Shared TimeOutwait As Integer = 5000

    Public Shared ServiceValidation_username As String = "YOUR_SERVICE_USERNAME"
    Public Shared ServiceValidation_password As String = "YOUR_SERVICE_PASSWORD"
    Public Shared ServiceValidation_usernameJS As String = "YOUR_SERVICE_USERNAME_JS"
    Public Shared ServiceValidation_passwordJS As String = "YOUR_SERVICE_PASSWORD_JS"

    Enum JsProfiliTag
        ''' <summary>
        ''' NoLicense is 0, the default of an unassigned variable; no member uses 2.
        ''' </summary>
        NoLicense = 0
        VirginTag = 1
        Utente = 3
    End Enum

End Class
