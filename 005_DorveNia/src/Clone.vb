''' <summary>
''' Extends setupcard, overriding its CodiceProfilo default of 5 with 8, and adds two
''' zero-initialized credit fields.
''' </summary>
Public Class Clone
    Inherits DorveNia.setupcard

    Public Overrides Property CodiceProfilo() As Integer = 8

#Region "Credito in Macchina"
    Public Property CreditoInMacchinaConsumazioni As Integer = 0
    Public Property CreditoInMacchinaValore As Decimal = 0
#End Region
End Class
