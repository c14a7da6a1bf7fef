''' <summary>
''' Groups what is known about one device: Gestore, its configuration, price table and InfoGestore,
''' plus serial and version strings for the CPU and BT head.
''' </summary>
Public Class JsDevice

    Public Property Gestore As Long
    Public Property Configurazione As JsUsbConfigurazione
    Public Property ListaPrezzi As TabellaPrezzi
    Public Property InfoGestore As JsInfoGestore

    Public Property SerialeCPU As String
    Public Property SerialeTestaBT As String
    Public Property VersioneHwCPU As String
    Public Property VersioneHwTestaBT As String
    Public Property VersioneFwCPU As String
    Public Property VersioneFwTestaBT As String

End Class
