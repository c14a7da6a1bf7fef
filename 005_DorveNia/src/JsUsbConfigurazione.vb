' Holds the device configuration as properties and turns it into one configuration frame. Create
' with Leggi True sends only the 4-byte manager code to ask for the stored settings, while Leggi
' False packs the settings into a fixed 46-byte layout. The culture and the decimal count drive
' the money conversion, and IdAzienda goes into the payload rather than into a property. Create
' must run after the properties are set, and it rewrites NomeDevice to its padded or cut form.
Imports UtilityJson

Public Class JsUsbConfigurazione
    Inherits JsUsbDataCommand

    Public Property TimeEpoch As Integer
    Public Property DataCreazione As DateTime
    Public Property CodiceGestore As Long
    Public Property NomeDevice As String
    Public Property IdGruppoAzienda As Integer
    Public Property NDecimali As Integer
    Public Property IdProtocolloPrincipale As Integer
    Public Property IrDaSecurity As Integer
    Public Property IrDaPassword As Integer
    Public Property NFasce As Integer
    Public Property MassimoValoreTag As Decimal
    Public Property GruppoBaseChiave As Integer
    Public Property GruppoBaseBT As Integer
    Public Property AbilitaBTUtenti As Boolean
    Public Property AbilitaResto As Boolean
    Public Property AbilitaSuoni As Boolean
    Public Property AbilitaEvaBT As Boolean
    Public Property AbilitaEVAIrda As Boolean
    Public Property AbilitaBattesimoChiavi As Boolean
    Public Property VisualizzaPrezzi As Boolean
    Public Property AbilitaRRMDBSlave As Boolean

    Public Property AbilitaValidatore As Boolean
    Public Property AbilitaCashSoloPerCashless As Boolean = False
    Public Property AbilitaLettoreBanconote As Boolean
    Public Property AbilitaAltriGruppi As Boolean

    Public Property MonetaBase As Integer
    Public Property TimeOutScelta As Integer
    Public Property TimeOutRiselezione As Integer

    Public Sub Create(ByVal Leggi As Boolean, ByVal ci As Globalization.CultureInfo, ByVal IdAzienda As Integer)
        Dim Frame(63) As Byte
        Dim BitByte As Byte = 0
        Dim BitByte1 As Byte = 0

        Index = 1
        TotalTransmission = 1
        Code = JsUSBEnum.Command.Configurazione
        Array.Copy(utility.GetBytes(4, CodiceGestore, True), 0, Data, 0, 4)
        If Leggi = True Then
            SubCommand = JsUSBEnum.SubCommand.LeggiConfigurazione
            DataLen = 4
        Else
            SubCommand = JsUSBEnum.SubCommand.ScriviConfigurazione
            Array.Copy(utility.GetBytes(4, 0, True), 0, Data, 4, 4)             'dataUltimaTrx
            Array.Copy(utility.GetBytes(4, TimeEpoch, True), 0, Data, 4 + 4, 4) 'TimeEpoch

            ' NomeDevice must not be Nothing; it is cut or padded to exactly 8 characters so its
            ' ASCII bytes fill offsets 12 to 19, and any non-ASCII character is encoded as '?'.
            If Me.NomeDevice.Length < 8 Then
                Me.NomeDevice = Me.NomeDevice.PadRight(8)
            Else
                Me.NomeDevice = Me.NomeDevice.Substring(0, 8)
            End If
            Array.Copy(System.Text.Encoding.ASCII.GetBytes(Me.NomeDevice), 0, Data, 12, 8)

            Array.Copy(utility.GetBytes(2, IdGruppoAzienda, True), 0, Data, 20, 2)
            ' Integer properties stored into single bytes, here and below, throw OverflowException
            ' outside 0 to 255.
            Data(22) = Me.NDecimali
            Data(23) = Me.IdProtocolloPrincipale
            Array.Copy(utility.GetBytes(2, Me.IrDaSecurity, True), 0, Data, 24, 2)
            Array.Copy(utility.GetBytes(2, Me.IrDaPassword, True), 0, Data, 26, 2)
            Data(28) = Me.NFasce
            ' The maximum tag value is converted to cents using the given culture and NDecimali,
            ' then stored as 2 bytes at offsets 29 and 30.
            Array.Copy(utility.GetBytes(2, utility.ConvertValueInCent(CType(Me.MassimoValoreTag, Double), ci, Me.NDecimali), True), 0, Data, 29, 2)

            ' Bits 2 to 5 are stored inverted, so they are set when the feature is disabled;
            ' counting bit 0 as the lowest, AbilitaAltriGruppi, VisualizzaPrezzi and AbilitaResto
            ' True with the other five False give 1 + 2 + 8 + 16 + 32 = 59.
            utility.SetBit(BitByte, 0, Me.AbilitaAltriGruppi)
            utility.SetBit(BitByte, 1, Me.VisualizzaPrezzi)
            utility.SetBit(BitByte, 2, Not Me.AbilitaResto)
            utility.SetBit(BitByte, 3, Not Me.AbilitaBTUtenti)
            utility.SetBit(BitByte, 4, Not Me.AbilitaEVAIrda)
            utility.SetBit(BitByte, 5, Not Me.AbilitaSuoni)
            utility.SetBit(BitByte, 6, Me.AbilitaValidatore)
            utility.SetBit(BitByte, 7, Me.AbilitaEvaBT)
            Data(31) = BitByte

            ' In the second flags byte, bit 0 is always cleared and bit 2 is always set, whatever
            ' the properties hold.
            utility.SetBit(BitByte1, 0, False)
            utility.SetBit(BitByte1, 1, Me.AbilitaBattesimoChiavi)
            utility.SetBit(BitByte1, 2, True)
            utility.SetBit(BitByte1, 3, Me.AbilitaCashSoloPerCashless)

            Data(32) = BitByte1

            Data(33) = CByte(Me.GruppoBaseChiave)
            Data(34) = CByte(Me.GruppoBaseBT)
            ' These four bytes hold the time at which Create runs, so repeated writes of the same
            ' settings can differ here and therefore in the checksum.
            Array.Copy(utility.GetBytes(4, utility.GetIntUTCDate(Now), True), 0, Data, 35, 4) 'ultimo aggiornamento data
            Data(39) = CByte(Me.MonetaBase)
            Array.Copy(utility.GetBytes(4, IdAzienda, True), 0, Data, 40, 4)
            Data(44) = CByte(Me.TimeOutScelta)
            Data(45) = CByte(Me.TimeOutRiselezione)
            DataLen = 46
        End If
        ' The CRC is taken over Data from offset 0 with DataLen, so it follows whichever payload
        ' was built: 4 bytes for a read, 46 for a write.
        Checksum = utility.GetCRC16(Data, 0, DataLen)
    End Sub

End Class
