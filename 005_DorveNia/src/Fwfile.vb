''' <summary>
''' Holds a version string together with a file's raw bytes.
''' </summary>
Public Class FwFile

    Public Property Versione As String

    Public Property File As Byte()

End Class
