''' <summary>
''' Holds the byte values of the USB protocol: command codes sent to the device, the reply codes it
''' answers with, result bytes and sub-command bytes. Each reply code in CommandResponse is its
''' command plus 112, so 60 (Configurazione) comes back as 172; BusyWait, 186, has no command here.
''' Several bytes mean different things depending on the command, so a value must be read together
''' with the command it answers.
''' </summary>
Public Class JsUSBEnum
    Public Class CommandResponse
        Public Shared Configurazione As Byte = 172
        Public Shared FascePrezzi As Byte = 171
        Public Shared GetInfo As Byte = 164
        Public Shared FwUpdate As Byte = 173
        Public Shared BusyWait As Byte = 186
        Public Shared CambioGestore As Byte = 174
        Public Shared InfoGestore As Byte = 176
        Public Shared ConfigEnd As Byte = 178
        Public Shared RequestToken As Byte = 192
        Public Shared KeyInfo As Byte = 193
        Public Shared KeyCardReset As Byte = 194
        Public Shared FwUpdateStart As Byte = 179
    End Class

    ''' <summary>
    ''' Byte positions of the command code and of the result in a reply, and the OK result.
    ''' </summary>
    Public Class GenericResponse
        ''' <summary>
        ''' Offset 3 for the result matches HeaderDataPositionIndex.SubCommand: a reply carries its
        ''' result where a command carries its sub-command.
        ''' </summary>
        Public Shared command As Integer = 0
        Public Shared response As Integer = 3
        Public Shared OK As Byte = 89
    End Class

    Public Class SubCommandResponse
        ''' <summary>
        ''' 75 appears as both PerifericaErrata and NoLicense, and 79 as both CheckSumErrato and
        ''' CardFull, so equal values can only be told apart by the command being answered.
        ''' </summary>
        Public Shared CodiceGestoreErrato As Byte = 74

        Public Shared OperationOK As Byte = 89
        Public Shared OperationFailed As Byte = 78
        Public Shared PerifericaErrata As Byte = 75
        Public Shared CheckSumErrato As Byte = 79
        Public Shared NoLicense As Byte = 75
        Public Shared TokenErrato As Byte = 76
        Public Shared SerialeCardErrato As Byte = 77
        Public Shared CardNotPresent As Byte = 65
        Public Shared CardFull As Byte = 79
        Public Shared ReaderNotPresent As Byte = 67
        Public Shared CardNotBlank As Byte = 66
    End Class

    Public Class Command
        Public Shared Configurazione As Byte = 60
        Public Shared FascePrezzi As Byte = 59
        Public Shared FascePrezziReceiving As Byte = 154
        Public Shared GetInfo As Byte = 52
        Public Shared FwUpdate As Byte = 61
        Public Shared CambioGestore As Byte = 62
        Public Shared InfoGestore As Byte = 64
        Public Shared ConfigEnd As Byte = 66
        Public Shared RequestToken As Byte = 80
        Public Shared KeyInfo As Byte = 81
        Public Shared KeyCardReset As Byte = 82
        Public Shared FwUpdateStart As Byte = 67
    End Class

    Public Class SubCommand
        ''' <summary>
        ''' 85 and 170 are shared by configuration read/write and card reset/set; the command code
        ''' decides which applies.
        ''' </summary>
        Public Shared LeggiConfigurazione As Byte = 85
        Public Shared ScriviConfigurazione As Byte = 170

        Public Shared CardReset As Byte = 85
        Public Shared CardSet As Byte = 170
        Public Shared CardSetWLicense As Byte = 171

        ''' <summary>
        ''' Read codes are a bitmask of bands: bit 0 is band 1, bit 1 band 2, bit 2 band 3 and bit 3
        ''' band 4. For example, bands 1 and 3 give 1 + 4 = 5.
        ''' </summary>
        Public Shared LeggiFascia_1 As Byte = 1
        Public Shared LeggiFascia_2 As Byte = 2
        Public Shared LeggiFascia_1_2 As Byte = 3
        Public Shared LeggiFascia_3 As Byte = 4
        Public Shared LeggiFascia_1_3 As Byte = 5
        Public Shared LeggiFascia_2_3 As Byte = 6
        Public Shared LeggiFascia_1_2_3 As Byte = 7
        Public Shared LeggiFascia_4 As Byte = 8
        Public Shared LeggiFascia_1_4 As Byte = 9
        Public Shared LeggiFascia_2_4 As Byte = 10
        Public Shared LeggiFascia_1_2_4 As Byte = 11
        Public Shared LeggiFascia_3_4 As Byte = 12
        Public Shared LeggiFascia_1_3_4 As Byte = 13
        Public Shared LeggiFascia_2_3_4 As Byte = 14
        Public Shared LeggiFasce_1_2_3_4 As Byte = 15

        ''' <summary>
        ''' Write codes are 240 plus the same band mask, so ScriviFascia_1_3 is 240 + 5 = 245 and
        ''' all four bands give 255.
        ''' </summary>
        Public Shared ScriviFascia_1 As Byte = 241
        Public Shared ScriviFascia_2 As Byte = 242
        Public Shared ScriviFascia_1_2 As Byte = 243
        Public Shared ScriviFascia_3 As Byte = 244
        Public Shared ScriviFascia_1_3 As Byte = 245
        Public Shared ScriviFascia_2_3 As Byte = 246
        Public Shared ScriviFascia_1_2_3 As Byte = 247
        Public Shared ScriviFascia_4 As Byte = 248
        Public Shared ScriviFascia_1_4 As Byte = 249
        Public Shared ScriviFascia_2_4 As Byte = 250
        Public Shared ScriviFascia_1_2_4 As Byte = 251
        Public Shared ScriviFascia_3_4 As Byte = 252
        Public Shared ScriviFascia_1_3_4 As Byte = 253
        Public Shared ScriviFascia_2_3_4 As Byte = 254
        Public Shared ScriviFasce_1_2_3_4 As Byte = 255
    End Class

End Class

''' <summary>
''' Reply codes (command + 112, as JsUSBEnum.CommandResponse; jsFasceTime is the price stream 154);
''' only used to label the log.
''' </summary>
Public Enum CommandType
    jsConfig = 172
    jsFasce = 171
    jsFasceTime = 154
    jsGetInfo = 164
    jsFwUpdate = 173
    jsCambioGestore = 174
    jsWait = 186
    jsInfoGestore = 176
    jsConfigEnd = 178
End Enum

''' <summary>
''' Result byte of a reply, as JsUSBEnum.SubCommandResponse; no reply is known to carry
''' rsUnknownInterface or rsWaitingData. Only used to label the log.
''' </summary>
Public Enum ResultType
    rsKoGestore = 74
    rsKoPeriferica = 75
    rsKO = 78
    rsChecksum = 79
    rsOk = 89
    ''' <summary>
    ''' Values continue from 89, so rsUnknownInterface is 90 and rsWaitingData is 91.
    ''' </summary>
    rsUnknownInterface
    rsWaitingData
End Enum
