''' <summary>
''' Data holder whose CodiceProfilo defaults to 9, with integer counters split into historical and
''' since-reset totals, and Boolean parameters where only AbilitaDeconto starts True. Several names
''' and defaults repeat those of setupcard, but Reader does not inherit from it. CreditoInMacchina
''' is a single Integer, unlike Clone's count and Decimal pair. MessaggioRow has no initializer, so
''' it stays Nothing until assigned.
''' </summary>
Public Class Reader

    Public Property CodiceProfilo As Integer = 9
    Public Property Seriale As String = ""
    Public Property IdLettura As Integer = 0
    Public Property CodiceGestore As Integer = 0
    Public Property ValoreBattuta As Decimal = 0
    Public Property CodiceMacchina As Integer = 0
    Public Property ErogazioniStoriche As Integer = 0
    Public Property ErogazionidaReset As Integer = 0
    Public Property RicaricheStoriche As Integer = 0
    Public Property RicarichedaReset As Integer = 0

    Public Property CreditoInMacchina As Integer = 0

#Region "Parametri"
    Public Property AbilitaDeconto As Boolean = True
    Public Property UsaValori As Boolean = False
    Public Property PompaAttivaSeCreditoPositivo As Boolean = False
    Public Property SottoscortaEnabled As Boolean = False
    Public Property SegnalePompaNormalmenteAlto As Boolean = False
    Public Property AbilitaConteggioCredito As Boolean = False
    Public Property TastoNormalmenteChiuso As Boolean = False
#End Region

    Public Property MessaggioRow As Byte()

End Class
