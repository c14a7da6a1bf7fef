''' <summary>
''' Builds a single-frame RequestToken command with an empty payload and Checksum explicitly set to
''' zero.
''' </summary>
Public Class JsKeyRequestToken
    Inherits JsUsbDataCommand

    Sub New()
        Dim Frame(63) As Byte

        Code = JsUSBEnum.Command.RequestToken
        Index = 1
        SubCommand = 0
        TotalTransmission = 1
        DataLen = 0
        Checksum = 0

    End Sub

End Class
