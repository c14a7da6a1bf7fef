''' <summary>
''' Plain data holder whose CodiceProfilo defaults to 153, with a per-instance ArrayList FwPacket
''' and serial and version strings.
''' </summary>
Public Class BiUpdate

    Public Property CodiceProfilo As Integer = 153
    Public Property FwPacket As New ArrayList
    Public Property BipSerial As String
    Public Property BipFwVersion As String
    Public Property BiSerial As String
    Public Property BiFwVersion As String
    Public Property FlashVersion As String
End Class
