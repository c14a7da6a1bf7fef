' Builds the KeyCardReset command: Token, CodiceGestoreChiave and SerialeCard fill payload bytes 0
' to 11. The Write and EnableFirstLevel flags choose the sub-command and whether IdLicenza adds
' bytes 12 to 15.
Imports System.Math
Public Class KeyCodeReset
    Inherits JsUsbDataCommand

    Public Sub New(CodiceGestoreChiave As UInt32, Token As UInt32, SerialeCard As UInt32, Write As Boolean, EnableFirstLevel As Boolean, IdLicenza As UInt32)
        Dim Packet(63) As Byte
        Me.Code = JsUSBEnum.Command.KeyCardReset
        Me.Index = 1
        Me.TotalTransmission = 1


        Array.Copy(utility.GetBytes(4, Token, False), 0, Me.Data, 0, 4)
        Array.Copy(utility.GetBytes(4, CodiceGestoreChiave, True), 0, Me.Data, 4, 4)
        Array.Copy(utility.GetBytes(4, SerialeCard, False), 0, Me.Data, 8, 4)

        ' Write False gives CardReset with 12 bytes, Write with EnableFirstLevel gives
        ' CardSetWLicense with 16, and Write alone gives CardSet with 12.
        If Not Write Then
            Me.SubCommand = JsUSBEnum.SubCommand.CardReset
            Me.DataLen = 12
        Else
            If EnableFirstLevel Then
                Me.SubCommand = JsUSBEnum.SubCommand.CardSetWLicense
                Array.Copy(utility.GetBytes(4, IdLicenza, False), 0, Me.Data, 12, 4)
                Me.DataLen = 16
            Else
                Me.SubCommand = JsUSBEnum.SubCommand.CardSet
                Me.DataLen = 12
            End If
        End If
        ' JsUsbDataCommand.Compose writes its own per-packet CRC and does not read this property.
        Me.Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
