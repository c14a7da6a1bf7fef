''' <summary>
''' Carries a reply's failure: the result byte as Code, a message and an optional exception.
''' </summary>
Public Class ErrorBundle
    Public Property Code As Integer
    Public Property Description As String
    Public Property ex As Exception
End Class
