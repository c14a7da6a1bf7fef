''' <summary>
''' Data holder whose CodiceProfilo follows AValore: True writes 6, False writes 1, matching the
''' default 1. Assigning CodiceProfilo afterwards is not checked against the flag. Credit exists
''' both as an integer Battute count and a Decimal Valore.
''' </summary>
Public Class Prepagata

    Public Property CodiceProfilo As Integer = 1

#Region "Testata"
    Public Property Seriale As String = ""
#End Region

    Public Property CodiceGestore As Integer = 0
    Public Property Battute As Integer = 0
    Public Property Valore As Decimal = 0
    Public Property ValoreSingolaBattura As Integer = 0

    Private _AValore As Boolean = False
    Public Property AValore As Boolean
        Get
            Return _AValore
        End Get
        Set(value As Boolean)
            _AValore = value
            If value Then CodiceProfilo = 6 Else CodiceProfilo = 1
        End Set
    End Property

End Class
