' Handles manager info in both directions: the code constructor, which Json.NET also uses when
' deserializing, prepares a request that Create then fills as a read or a write, while the
' byte-array constructor decodes a device reply. Only the first constructor sets the manager code
' and gives the two strings a value, so Create expects an object built that way.
Imports Newtonsoft.Json
Public Class JsInfoGestore
    Inherits JsUsbDataCommand

    Private gestore As Long
    Public Property NomeGestore As String
    Public Property DescrizioneDA As String
    <JsonConstructor()>
    Sub New(ByVal CodiceGestore As Long)
        gestore = CodiceGestore
        NomeGestore = ""
        DescrizioneDA = ""
    End Sub
    ''' <summary>
    ''' Takes DataLen from the reply's 2-byte header field, then branches on the sub-command byte;
    ''' both error codes set Status False with a described ErrorBundle.
    ''' </summary>
    Sub New(ByVal rowData() As Byte)
        DataLen = CUShort(utility.ConvertToInt(rowData, JsEnum.HeaderDataPositionIndex.DataLen, 2))
        Select Case rowData(JsEnum.HeaderDataPositionIndex.SubCommand)
            Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                Status = False
                Errore = New ErrorBundle
                Errore.Code = JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                Errore.Description = "Codice Gestore errato"
            Case JsUSBEnum.SubCommandResponse.OperationFailed
                Status = False
                Errore = New ErrorBundle
                Errore.Code = JsUSBEnum.SubCommandResponse.OperationFailed
                Errore.Description = "Operazione fallita"
            Case JsUSBEnum.SubCommandResponse.OperationOK
                Status = True
                If DataLen > 0 Then
                    NomeGestore = utility.ConvertToString(rowData, JsUSBHeaderLen + 0, 15)
                    DescrizioneDA = utility.ConvertToString(rowData, JsUSBHeaderLen + 15, 15)
                End If
            ' Any other sub-command code leaves Status, Errore and both names untouched.
            Case Else
        End Select
    End Sub

    Sub Create(ByVal Leggi As Boolean)
        Dim Frame(63) As Byte

        Index = 1

        TotalTransmission = 1
        Code = JsUSBEnum.Command.InfoGestore
        Array.Copy(utility.GetBytes(4, gestore, True), 0, Data, 0, 4)

        If Leggi = True Then
            SubCommand = JsUSBEnum.SubCommand.LeggiConfigurazione
            DataLen = 4
        Else
            SubCommand = JsUSBEnum.SubCommand.ScriviConfigurazione
            ' Each string is cut or padded to exactly 15 characters, so the ASCII bytes fill
            ' exactly 15 bytes, and the property keeps that form afterwards; the write payload is
            ' 4 + 15 + 15 = 34 bytes.
            If NomeGestore.Length > 15 Then
                NomeGestore = NomeGestore.Substring(0, 15)
            Else
                NomeGestore = NomeGestore.PadRight(15)
            End If
            Array.Copy(System.Text.Encoding.ASCII.GetBytes(NomeGestore), 0, Data, 4, 15)
            If DescrizioneDA.Length > 15 Then
                DescrizioneDA = DescrizioneDA.Substring(0, 15)
            Else
                DescrizioneDA = DescrizioneDA.PadRight(15)
            End If
            Array.Copy(System.Text.Encoding.ASCII.GetBytes(DescrizioneDA), 0, Data, 19, 15)
            DataLen = 34
        End If
        Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
