''' <summary>
''' Builds a single-frame FwUpdateStart command with an empty payload; no Checksum is assigned.
''' </summary>
Public Class JsFwUpdateStart
    Inherits JsUsbDataCommand

    Sub New()
        Dim Frame(63) As Byte

        Code = JsUSBEnum.Command.FwUpdateStart
        Index = 1
        SubCommand = 0
        TotalTransmission = 1
        DataLen = 0

    End Sub

End Class
