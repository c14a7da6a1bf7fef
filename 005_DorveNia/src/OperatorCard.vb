''' <summary>
''' Data holder whose CodiceProfilo defaults to 3; Seriale starts empty and the three integer fields
''' start at zero.
''' </summary>
Public Class OperatorCard
    Public Property CodiceProfilo As Integer = 3

#Region "Testata"
    Public Property Seriale As String = ""
#End Region

    Public Property CodiceGestore As Integer = 0
    Public Property NumeroKIT As Integer = 0
    Public Property QuantitaXKit As Integer = 0
End Class
