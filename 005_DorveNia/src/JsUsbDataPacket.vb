''' <summary>
''' Holds the header fields shared by commands and replies, plus a 262144-byte Data buffer allocated
''' per instance.
''' </summary>
Public Class JsUsbDataPacket

    Public Property Code As Byte = 0
    Public Property Index As UInt16 = 0
    Public Property SubCommand As Byte = 0
    Public Property TotalTransmission As UInt16 = 0
    Public Property DataLen As UInt16 = 0
    Public Property Checksum As UInt16 = 0
    Public Data(262143) As Byte

End Class
