''' <summary>
''' Builds a single-frame GetInfo command whose Data is replaced by the 4-byte manager code,
''' checksummed over those 4 bytes.
''' </summary>
Public Class JsUSBGetInfo
    Inherits JsUsbDataCommand

    Sub New(ByVal CodiceGestore As Long)

        Code = JsUSBEnum.Command.GetInfo
        Index = 1
        SubCommand = 0

        TotalTransmission = 1
        DataLen = 4

        Data = utility.GetBytes(4, CodiceGestore, True)

        Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
