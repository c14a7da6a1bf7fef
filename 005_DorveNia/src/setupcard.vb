''' <summary>
''' Base settings holder whose CodiceProfilo is Overridable with default 5, so a subclass such as
''' Clone can replace the default. Options come in enable-and-value pairs (AntibumpEnabled with
''' AntibumpValue, SottoscortaEnabled with SottoscortaValue, UsaValori with ValoreBattuta), but
''' nothing links each value to its flag, so a value can be set while its flag stays False.
''' AbilitaDeconto is the only flag that starts True. The AbilitaReset group covers several counters
''' and the log, and each of its flags starts False.
''' </summary>
Public Class setupcard

    Public Overridable Property CodiceProfilo As Integer = 5
    Public Property AbilitaDeconto As Boolean = True

#Region "Testata"
    Public Property Seriale As String = ""
#End Region

    Public Property CodiceGestore As Integer = 0
    Public Property CodiceMacchina As Integer = 0

    Public Property AntibumpEnabled As Boolean = False
    Public Property AntibumpValue As Integer = 0

    Public Property UsaValori As Boolean = False
    Public Property ValoreBattuta As Decimal = 0

    Public Property SottoscortaEnabled As Boolean = False
    Public Property SottoscortaValue As Integer = 0

#Region "Parametri"
    Public Property TastoNormalmenteChiuso As Boolean = False
    Public Property PompaAttivaSeCreditoPositivo As Boolean = False
    Public Property SegnalePompaNormalmenteAlto As Boolean = False
    Public Property AbilitaConteggioCredito As Boolean = False
#End Region

    Public Property AbilitaReset As Boolean = False
    Public Property AbilitaResetBattuteStorico As Boolean = False
    Public Property AbilitaResetBattuteDaUltimoAudit As Boolean = False
    Public Property AbilitaResetRicaricheStorico As Boolean = False
    Public Property AbilitaResetRicaricheDaUltimoAudit As Boolean = False
    Public Property AbilitaResetGestore As Boolean = False
    Public Property AbilitaResetLog As Boolean = False
    Public Property AbilitaResetCredito As Boolean = False

End Class
