''' <summary>
''' Builds a single-frame KeyInfo command that reads or writes a key. The payload always starts with
''' the 4-byte token and the 4-byte manager code, so a read is 8 bytes; a write adds the card serial
''' and the profile byte.
''' </summary>
Public Class JsKeyInfo
    Inherits JsUsbDataCommand

    Sub New(ByVal CodiceGestoreChiave As Long, ByVal Token As Integer,
            ByVal Key As ITagGeneric, ByVal write As Boolean)
        Dim Frame(63) As Byte

        Code = JsUSBEnum.Command.KeyInfo
        Index = 1

        TotalTransmission = 1
        Array.Copy(utility.GetBytes(4, Token, False), 0, Data, 0, 4)
        Array.Copy(utility.GetBytes(4, CodiceGestoreChiave, True), 0, Data, 4, 4)
        If write = False Then
            SubCommand = JsUSBEnum.SubCommand.LeggiConfigurazione
            DataLen = 8
        Else
            SubCommand = JsUSBEnum.SubCommand.ScriviConfigurazione
            Array.Copy(utility.GetBytes(4, Key.SerialeCard, False), 0, Data, 8, 4)
            Data(12) = Key.CodiceProfilo
            ' An operator profile requires Key to be a TagOperatore, or the casts throw; its
            ' fields fill offsets 13 to 20 for 21 bytes, and other profiles end at offset 13.
            Select Case Key.CodiceProfilo
                Case Is = TagType.TagOperatore
                    Data(13) = CType(Key, TagOperatore).Decimali
                    Array.Copy(utility.GetBytes(2, CType(Key, TagOperatore).GruppoChiave, False), 0, Data, 14, 2)
                    Data(16) = CType(Key, TagOperatore).FlagChiave
                    Array.Copy(utility.GetBytes(4, CType(Key, TagOperatore).Valorechiave, False), 0, Data, 17, 4)
                    DataLen = 21
                Case Else
                    DataLen = 13
            End Select
        End If
        Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
