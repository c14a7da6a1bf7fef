''' <summary>
''' Collects the numeric codes, byte offsets and limits shared by the packet classes, plus
''' id-to-label tables for display. The nested classes hold Public Shared fields rather than
''' constants, so any assignment changes the value everywhere. HeaderDataPositionIndex fixes where
''' every command and reply reads and writes its header, and the enums mirror values in JsUSBEnum.
''' </summary>
Public Class JsEnum
    Public Class CardCommand
        Public Shared GetCardInfo As Integer = 1
        Public Shared SetCardInfo As Integer = 2
        Public Shared ResetCard As Integer = 3
        Public Shared SetCodiceGestoreCard As Integer = 4
        Public Shared SetLicenzaeCodiceGestoreCard As Integer = 5
    End Class
    Public Class JsPeripheralId
        Public Shared ADA As Integer = 1
        Public Shared Stitch As Integer = 2
        Public Shared JsHEAD As Integer = 3
        Public Shared JsCPU As Integer = 4
    End Class
    ''' <summary>
    ''' Header layout: Code in byte 0, 2-byte Index in bytes 1-2, SubCommand in byte 3, 2-byte
    ''' transmission total in 4-5, 2-byte DataLen in 6-7, 2-byte checksum in 8-9, and the payload
    ''' from 10.
    ''' </summary>
    Public Class HeaderDataPositionIndex
        Public Shared Code As Integer = 0
        Public Shared Index As Integer = 1
        Public Shared SubCommand As Integer = 3
        Public Shared Total_trasmission As Integer = 4
        Public Shared DataLen As Integer = 6
        Public Shared CheckSum As Integer = 8
        Public Shared DataStart As Integer = 10
    End Class

    Public Class Protocolli
        Public Shared Executive_master As Integer = 1
        Public Shared Price_holding As Integer = 2
        ''' <summary>
        ''' Each call builds a new table keyed by the current id fields, so a change to those fields
        ''' shows in tables built afterwards; two equal ids would make Add throw.
        ''' </summary>
        Public Shared Function GetHashTable() As Hashtable
            Dim HT As New Hashtable

            HT.Add(Price_holding, "Executive - Price holding")
            HT.Add(Executive_master, "Executive master")
            GetHashTable = HT
        End Function
    End Class
    Public Class Periferiche
        Public Shared Validatore As Integer = 1
        Public Shared RR_MDB As Integer = 2
        Public Shared Lettore_banconote As Integer = 3
        ''' <summary>
        ''' Like Protocolli, builds a fresh peripheral id-to-label table on each call.
        ''' </summary>
        Public Shared Function GetHashTable() As Hashtable
            Dim HT As New Hashtable

            HT.Add(Lettore_banconote, "Lettore banconote")
            HT.Add(Validatore, "Validatore")
            HT.Add(RR_MDB, "Rendiresto MDB")
            GetHashTable = HT
        End Function
    End Class
    Public Class LineePrezzi
        ''' <summary>
        ''' Upper limits are exposed read-only through MaxFasce and MaxGroupIndex, unlike the
        ''' assignable ids beside them.
        ''' </summary>
        Private Shared _MaxFasce As Integer = 150
        Public Shared ReadOnly Property MaxFasce As Integer
            Get
                MaxFasce = _MaxFasce
            End Get
        End Property
        ''' <summary>
        ''' These ids match the TipiPrezzo values 1 to 4.
        ''' </summary>
        Public Shared Contanti As Integer = 1
        Public Shared GruppoChiave As Integer = 2
        Public Shared Gruppo3 As Integer = 3
        Public Shared Gruppo4 As Integer = 4

        Private Shared _MaxGroupIndex As Integer = 250
        Public Shared ReadOnly Property MaxGroupIndex As Integer
            Get
                MaxGroupIndex = _MaxGroupIndex
            End Get
        End Property
        Public Shared Function GetHashTable() As Hashtable
            Dim HT As New Hashtable

            HT.Add(Gruppo4, "Gruppo 4")
            HT.Add(Gruppo3, "Gruppo 3")
            HT.Add(GruppoChiave, "Linea chiave")
            HT.Add(Contanti, "Linea contanti")
            GetHashTable = HT
        End Function

    End Class

    ''' <summary>
    ''' Same values as Declaration.JsProfiliTag: the profile byte of a Js tag.
    ''' </summary>
    Public Enum ECodiceProfilo
        TAG_SENZA_LICENZA = 0
        TAG_VERGINE = 1
        UTENTE = 3
    End Enum

    ''' <summary>
    ''' Price type byte of each entry of a price-list packet.
    ''' </summary>
    Public Enum TipiPrezzo
        Contanti = 1
        Cashless = 2
        Gruppo3 = 3
        Gruppo4 = 4
    End Enum

    ''' <summary>
    ''' Command codes, as in JsUSBEnum.Command; only used to label the log. No command builds Audit
    ''' or Reset, so their codes are unknown.
    ''' </summary>
    Public Enum ElencoComandiUsb
        Audit = 0
        Reset = 1
        GetInfo = 52
        PriceList = 59
        Configurazione = 60
        FwUpdate = 61
        CambiaGestore = 62
        InfoGestore = 64
        ConfigEnd = 66
    End Enum

    Public Enum ListaComandiVersioneEnum
        COMANDO_VERSIONE_1 = 1
        COMANDO_VERSIONE_2 = 2
    End Enum

    ''' <summary>
    ''' Same values as JsUSBEnum.SubCommand.LeggiConfigurazione / ScriviConfigurazione.
    ''' </summary>
    Public Enum ListaComandiConfigEnum
        READ = 85
        WRITE = 170
    End Enum

End Class
