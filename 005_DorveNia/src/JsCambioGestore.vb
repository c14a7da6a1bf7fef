''' <summary>
''' Builds a single-frame command whose payload is the old manager code followed by the new one, 4
''' bytes each, so DataLen is 8 and the CRC16 covers those 8 bytes.
''' </summary>
Public Class JsCambioGestore
    Inherits JsUsbDataCommand

    Sub New(ByVal VecchioCodiceGestore As Long, ByVal NuovoCodiceGestore As Long)
        Dim Frame(63) As Byte

        Code = JsUSBEnum.Command.CambioGestore
        Index = 1
        SubCommand = 0
        TotalTransmission = 1
        DataLen = 8

        Array.Copy(utility.GetBytes(4, VecchioCodiceGestore, True), 0, Data, 0, 4)
        Array.Copy(utility.GetBytes(4, NuovoCodiceGestore, True), 0, Data, 4, 4)
        Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
