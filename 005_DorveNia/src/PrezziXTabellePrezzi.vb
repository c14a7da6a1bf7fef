''' <summary>
''' Ties a band to a price table with four prices named like the TipiPrezzo types; each price starts
''' at 655.0 until assigned.
''' </summary>
Public Class PrezziXTabellePrezzi
    Public Property IdPrezzoXTabella As Integer = 0
    Public Property IdTabellaPrezzi As Integer = 0
    Public Property Fascia As Integer = 0
    Public Property PrezzoContanti As Double = 655.0
    Public Property PrezzoCashless As Double = 655.0
    Public Property PrezzoGruppo3 As Double = 655.0
    Public Property PrezzoGruppo4 As Double = 655.0

End Class
