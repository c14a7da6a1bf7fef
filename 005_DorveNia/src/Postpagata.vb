''' <summary>
''' Data holder whose CodiceProfilo follows AValore: setting it True writes 7, False writes 2, and
''' the initial 2 matches the False default. A later direct CodiceProfilo assignment is not checked
''' against AValore, so the two can disagree. Debt limits are kept both as integer counts and
''' Decimal values.
''' </summary>
Public Class Postpagata

    Public Property CodiceProfilo As Integer = 2

#Region "Testata"
    Public Property Seriale As String = ""
#End Region

    Public Property CodiceGestore As Integer = 0

    Private _AValore As Boolean = False

    Public Property DebitoInizialeConsumazioni As Integer = 0
    Public Property DebitoMassimoConsumazioni As Integer = 0

    Public Property DebitoInizialeValore As Decimal = 0
    Public Property DebitoMassimoValore As Decimal = 0

    Public Property AValore As Boolean
        Get
            Return _AValore
        End Get
        Set(value As Boolean)
            _AValore = value
            If value Then CodiceProfilo = 7 Else CodiceProfilo = 2
        End Set
    End Property

End Class
