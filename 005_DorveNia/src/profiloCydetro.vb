''' <summary>
''' Holds one profile's settings as plain read/write properties, each backed by a private field. No
''' setter validates, raises events or checks one field against another. The settings fall into
''' groups: general identity and mode values, a CUT switch with its value, a statistics switch with
''' its number, and a Deconto switch with recharge, under-stock and reset values. Four prefix
''' strings sit alongside those groups. A new instance reads empty strings, False and zero until its
''' properties are set, in any order.
''' </summary>
Public Class profiloCydetro
    ''' <summary>
    ''' String defaults are empty rather than Nothing, so a fresh profile's text can be read or
    ''' concatenated without null checks, though a setter can still store Nothing.
    ''' </summary>
    Private _Nome As String = ""
    Private _ModalitaServer As Boolean = False
    Private _ValoreAntibump As Integer = 0
    Private _CodiceMacchina As String = ""

    ''' <summary>
    ''' The CUT flag and value are independent. ValoreCUT keeps its number even while AbilitaCUT is
    ''' False, so callers must test the flag themselves.
    ''' </summary>
    Private _AbilitaCUT As Boolean = False
    Private _ValoreCUT As Integer = 0

    Private _AbilitaStatistiche As Boolean = False
    ''' <summary>
    ''' Numbers are kept as strings, so leading zeros, spaces or non-digit characters stay exactly
    ''' as assigned, and nothing here parses them.
    ''' </summary>
    Private _NumeroStatistiche As String = ""

    ''' <summary>
    ''' Setting AbilitaDeconto to True requires none of the recharge, under-stock or reset fields to
    ''' be filled, and no combination is checked.
    ''' </summary>
    Private _AbilitaDeconto As Boolean = False
    Private _NumeroRicarica As String = ""
    Private _ValoreRicarica As Integer = 0
    Private _NumeroSottoscorta As String = ""
    Private _ValoreSottoscorta As Integer = 0
    Private _NumeroAzzeramento As String = ""

    ''' <summary>
    ''' Each prefix is stored apart from the Numero field of the same suffix, and nothing in this
    ''' class joins a prefix to its number.
    ''' </summary>
    Private _PrefissoStatistiche As String = ""
    Private _PrefissoRicarica As String = ""
    Private _PrefissoSottoscorta As String = ""
    Private _PrefissoAzzeramento As String = ""

    ''' <summary>
    ''' Every property follows this pattern: Get returns the backing field, and Set overwrites it
    ''' unconditionally with no notification.
    ''' </summary>
    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Public Property ModalitaServer() As Boolean
        Get
            Return _ModalitaServer
        End Get
        Set(ByVal value As Boolean)
            _ModalitaServer = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted, including negatives and zero, because no range is enforced here.
    ''' </summary>
    Public Property ValoreAntibump() As Integer
        Get
            Return _ValoreAntibump
        End Get
        Set(ByVal value As Integer)
            _ValoreAntibump = value
        End Set
    End Property

    Public Property CodiceMacchina() As String
        Get
            Return _CodiceMacchina
        End Get
        Set(ByVal value As String)
            _CodiceMacchina = value
        End Set
    End Property

    Public Property AbilitaCUT() As Boolean
        Get
            Return _AbilitaCUT
        End Get
        Set(ByVal value As Boolean)
            _AbilitaCUT = value
        End Set
    End Property

    Public Property ValoreCUT() As Integer
        Get
            Return _ValoreCUT
        End Get
        Set(ByVal value As Integer)
            _ValoreCUT = value
        End Set
    End Property

    Public Property AbilitaStatistiche() As Boolean
        Get
            Return _AbilitaStatistiche
        End Get
        Set(ByVal value As Boolean)
            _AbilitaStatistiche = value
        End Set
    End Property

    Public Property NumeroStatistiche() As String
        Get
            Return _NumeroStatistiche
        End Get
        Set(ByVal value As String)
            _NumeroStatistiche = value
        End Set
    End Property

    Public Property AbilitaDeconto() As Boolean
        Get
            Return _AbilitaDeconto
        End Get
        Set(ByVal value As Boolean)
            _AbilitaDeconto = value
        End Set
    End Property

    Public Property NumeroRicarica() As String
        Get
            Return _NumeroRicarica
        End Get
        Set(ByVal value As String)
            _NumeroRicarica = value
        End Set
    End Property

    Public Property ValoreRicarica() As Integer
        Get
            Return _ValoreRicarica
        End Get
        Set(ByVal value As Integer)
            _ValoreRicarica = value
        End Set
    End Property

    Public Property NumeroSottoscorta() As String
        Get
            Return _NumeroSottoscorta
        End Get
        Set(ByVal value As String)
            _NumeroSottoscorta = value
        End Set
    End Property

    Public Property ValoreSottoscorta() As Integer
        Get
            Return _ValoreSottoscorta
        End Get
        Set(ByVal value As Integer)
            _ValoreSottoscorta = value
        End Set
    End Property

    Public Property NumeroAzzeramento() As String
        Get
            Return _NumeroAzzeramento
        End Get
        Set(ByVal value As String)
            _NumeroAzzeramento = value
        End Set
    End Property

    Public Property PrefissoStatistiche() As String
        Get
            Return _PrefissoStatistiche
        End Get
        Set(ByVal value As String)
            _PrefissoStatistiche = value
        End Set
    End Property

    Public Property PrefissoRicarica() As String
        Get
            Return _PrefissoRicarica
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica = value
        End Set
    End Property

    Public Property PrefissoSottoscorta() As String
        Get
            Return _PrefissoSottoscorta
        End Get
        Set(ByVal value As String)
            _PrefissoSottoscorta = value
        End Set
    End Property

    ''' <summary>
    ''' As with the other strings, an assigned Nothing is returned as Nothing and is not replaced by
    ''' the empty default.
    ''' </summary>
    Public Property PrefissoAzzeramento() As String
        Get
            Return _PrefissoAzzeramento
        End Get
        Set(ByVal value As String)
            _PrefissoAzzeramento = value
        End Set
    End Property

End Class
