''' <summary>
''' Holds one unit's settings, flags and counters as a mutable data object that other code fills in
''' and reads back. Each public property reads and writes exactly one private field of the same
''' name, with no validation, conversion or side effects, so a value set by a caller comes back
''' unchanged. No property depends on another, so callers may set them in any order. Strings start
''' empty, numbers start at zero except ValoreRicarica, and Boolean flags start False.
''' </summary>
Public Class device
#Region "Variables"
    ''' <summary>
    ''' The string fields are initialised to an empty string rather than Nothing, so a freshly
    ''' created instance can be read and concatenated without null checks until a caller assigns
    ''' Nothing through a setter.
    ''' </summary>
    Private _NumeroAzzera As String = ""
    Private _PrefissoAzzera As String = ""
    Private _NumeroRicarica As String = ""
    Private _PrefissoRicarica As String = ""
    Private _NumeroRicarica5_Server As String = ""
    Private _PrefissoRicarica5_Server As String = ""
    Private _NumeroRicarica10_Server As String = ""
    Private _PrefissoRicarica10_Server As String = ""
    Private _NumeroRicarica50_Server As String = ""
    Private _PrefissoRicarica50_Server As String = ""
    Private _NumeroRicarica100_Server As String = ""
    Private _PrefissoRicarica100_Server As String = ""
    Private _NumeroSottoscorta As String = ""
    Private _PrefissoSottoscorta As String = ""
    Private _NumeroStat As String = ""
    Private _PrefissoStat As String = ""
    Private _NumeroAck As String = ""
    Private _PrefissoAck As String = ""
    ''' <summary>
    ''' Both codes start at 0, so a reader cannot tell a code never assigned from one explicitly set
    ''' to zero.
    ''' </summary>
    Private _CodiceDevice As Integer = 0
    Private _CodiceGestore As Integer = 0
    ''' <summary>
    ''' With no initialiser these flags take the Boolean default of False, so every feature guarded
    ''' by them starts disabled.
    ''' </summary>
    Private _EnableDeconto As Boolean
    Private _EnableServer As Boolean
    Private _EnableStat As Boolean
    Private _EnableSottoscorta As Boolean
    Private _EnableCUT As Boolean
    Private _DurataAntibump As Integer = 0
    ''' <summary>
    ''' ValoreRicarica is the only integer field that starts at 1 instead of 0.
    ''' </summary>
    Private _ValoreRicarica As Integer = 1
    Private _ValoreSottoscorta As Integer = 0
    Private _DurataCUT As Integer = 0
    Private _Seriale As String = ""
    ''' <summary>
    ''' With no initialiser this holds DateTime.MinValue until assigned, so an unset activation date
    ''' reads as that minimum value, not Nothing.
    ''' </summary>
    Private _DataAttivazione As DateTime
    Private _HardReset As Boolean
    Private _AzzeraDeconto As Boolean
    Private _AzzeraContatori As Boolean
    Private _VersioneFW As String = ""
    Private _Deconto As Integer = 0
    Private _Erogazioni As Integer = 0
    Private _Azzeramenti As Integer = 0
    Private _TelefonoSIM As String = ""
    Private _Modello As String = ""
    Private _PrefissoSIM As String = ""
    ''' <summary>
    ''' The explicit False matches the implicit default of the other Boolean fields and changes
    ''' nothing.
    ''' </summary>
    Private _ConSIMIntegrata As Boolean = False
#End Region
#Region "Properties"
    ''' <summary>
    ''' Each Numero property has a matching Prefisso property; the two are stored separately and
    ''' never combined or checked against each other here.
    ''' </summary>
    Public Property NumeroAzzera As String
        Get
            Return _NumeroAzzera
        End Get
        Set(ByVal value As String)
            ' The value is stored as given, so assigning Nothing replaces the empty-string default
            ' and later readers then see Nothing.
            _NumeroAzzera = value
        End Set
    End Property
    Public Property PrefissoAzzera As String
        Get
            Return _PrefissoAzzera
        End Get
        Set(ByVal value As String)
            _PrefissoAzzera = value
        End Set
    End Property
    Public Property NumeroRicarica As String
        Get
            Return _NumeroRicarica
        End Get
        Set(ByVal value As String)
            _NumeroRicarica = value
        End Set
    End Property
    Public Property PrefissoRicarica As String
        Get
            Return _PrefissoRicarica
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica = value
        End Set
    End Property
    ''' <summary>
    ''' The four _Server pairs differ only by the number in their names; the class treats them
    ''' identically and does not tie those numbers to ValoreRicarica or any other field.
    ''' </summary>
    Public Property NumeroRicarica5_Server As String
        Get
            Return _NumeroRicarica5_Server
        End Get
        Set(ByVal value As String)
            _NumeroRicarica5_Server = value
        End Set
    End Property
    Public Property PrefissoRicarica5_Server As String
        Get
            Return _PrefissoRicarica5_Server
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica5_Server = value
        End Set
    End Property
    Public Property NumeroRicarica10_Server As String
        Get
            Return _NumeroRicarica10_Server
        End Get
        Set(ByVal value As String)
            _NumeroRicarica10_Server = value
        End Set
    End Property
    Public Property PrefissoRicarica10_Server As String
        Get
            Return _PrefissoRicarica10_Server
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica10_Server = value
        End Set
    End Property
    Public Property NumeroRicarica50_Server As String
        Get
            Return _NumeroRicarica50_Server
        End Get
        Set(ByVal value As String)
            _NumeroRicarica50_Server = value
        End Set
    End Property
    Public Property PrefissoRicarica50_Server As String
        Get
            Return _PrefissoRicarica50_Server
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica50_Server = value
        End Set
    End Property
    Public Property NumeroRicarica100_Server As String
        Get
            Return _NumeroRicarica100_Server
        End Get
        Set(ByVal value As String)
            _NumeroRicarica100_Server = value
        End Set
    End Property
    Public Property PrefissoRicarica100_Server As String
        Get
            Return _PrefissoRicarica100_Server
        End Get
        Set(ByVal value As String)
            _PrefissoRicarica100_Server = value
        End Set
    End Property
    Public Property NumeroSottoscorta As String
        Get
            Return _NumeroSottoscorta
        End Get
        Set(ByVal value As String)
            _NumeroSottoscorta = value
        End Set
    End Property
    Public Property PrefissoSottoscorta As String
        Get
            Return _PrefissoSottoscorta
        End Get
        Set(ByVal value As String)
            _PrefissoSottoscorta = value
        End Set
    End Property

    Public Property NumeroStat As String
        Get
            Return _NumeroStat
        End Get
        Set(ByVal value As String)
            _NumeroStat = value
        End Set
    End Property
    Public Property PrefissoStat As String
        Get
            Return _PrefissoStat
        End Get
        Set(ByVal value As String)
            _PrefissoStat = value
        End Set
    End Property


    Public Property NumeroAck As String
        Get
            Return _NumeroAck
        End Get
        Set(ByVal value As String)
            _NumeroAck = value
        End Set
    End Property
    Public Property PrefissoAck As String
        Get
            Return _PrefissoAck
        End Get
        Set(ByVal value As String)
            _PrefissoAck = value
        End Set
    End Property
    ''' <summary>
    ''' Any Integer is accepted, including zero and negative values; uniqueness of codes across
    ''' instances is not enforced here.
    ''' </summary>
    Public Property CodiceDevice As Integer
        Get
            Return _CodiceDevice
        End Get
        Set(ByVal value As Integer)
            _CodiceDevice = value
        End Set
    End Property
    Public Property CodiceGestore As Integer
        Get
            Return _CodiceGestore
        End Get
        Set(ByVal value As Integer)
            _CodiceGestore = value
        End Set
    End Property
    ''' <summary>
    ''' The Enable flags are independent of the Numero and Prefisso strings: turning one on does not
    ''' check that the matching pair has been filled in.
    ''' </summary>
    Public Property EnableDeconto As Boolean
        Get
            Return _EnableDeconto
        End Get
        Set(ByVal value As Boolean)
            _EnableDeconto = value
        End Set
    End Property
    Public Property EnableServer As Boolean
        Get
            Return _EnableServer
        End Get
        Set(ByVal value As Boolean)
            _EnableServer = value
        End Set
    End Property
    Public Property EnableStat As Boolean
        Get
            Return _EnableStat
        End Get
        Set(ByVal value As Boolean)
            _EnableStat = value
        End Set
    End Property
    Public Property EnableSottoscorta As Boolean
        Get
            Return _EnableSottoscorta
        End Get
        Set(ByVal value As Boolean)
            _EnableSottoscorta = value
        End Set
    End Property
    Public Property EnableCUT As Boolean
        Get
            Return _EnableCUT
        End Get
        Set(ByVal value As Boolean)
            _EnableCUT = value
        End Set
    End Property
    ''' <summary>
    ''' Durations are stored without a range check, so negative values are accepted; no unit is
    ''' applied or converted by this class.
    ''' </summary>
    Public Property DurataAntibump As Integer
        Get
            Return _DurataAntibump
        End Get
        Set(ByVal value As Integer)
            _DurataAntibump = value
        End Set
    End Property
    ''' <summary>
    ''' Any Integer may replace the starting value of 1, including zero or a negative number.
    ''' </summary>
    Public Property ValoreRicarica As Integer
        Get
            Return _ValoreRicarica
        End Get
        Set(ByVal value As Integer)
            _ValoreRicarica = value
        End Set
    End Property
    Public Property ValoreSottoscorta As Integer
        Get
            Return _ValoreSottoscorta
        End Get
        Set(ByVal value As Integer)
            _ValoreSottoscorta = value
        End Set
    End Property
    Public Property DurataCUT As Integer
        Get
            Return _DurataCUT
        End Get
        Set(ByVal value As Integer)
            _DurataCUT = value
        End Set
    End Property
    Public Property Seriale As String
        Get
            Return _Seriale
        End Get
        Set(ByVal value As String)
            _Seriale = value
        End Set
    End Property
    ''' <summary>
    ''' A DateTime is a value type, so this property can never return Nothing; callers that need
    ''' "not set" must compare against DateTime.MinValue.
    ''' </summary>
    Public Property DataAttivazione As DateTime
        Get
            Return _DataAttivazione
        End Get
        Set(ByVal value As DateTime)
            _DataAttivazione = value
        End Set
    End Property
    ''' <summary>
    ''' HardReset, AzzeraDeconto and AzzeraContatori are plain flags: setting one to True does not
    ''' reset Deconto, Erogazioni or Azzeramenti, nor clear itself afterwards.
    ''' </summary>
    Public Property HardReset As Boolean
        Get
            Return _HardReset
        End Get
        Set(ByVal value As Boolean)
            _HardReset = value
        End Set
    End Property
    Public Property AzzeraDeconto As Boolean
        Get
            Return _AzzeraDeconto
        End Get
        Set(ByVal value As Boolean)
            _AzzeraDeconto = value
        End Set
    End Property
    Public Property AzzeraContatori As Boolean
        Get
            Return _AzzeraContatori
        End Get
        Set(ByVal value As Boolean)
            _AzzeraContatori = value
        End Set
    End Property
    Public Property VersioneFW As String
        Get
            Return _VersioneFW
        End Get
        Set(ByVal value As String)
            _VersioneFW = value
        End Set
    End Property
    ''' <summary>
    ''' Deconto, Erogazioni and Azzeramenti are never incremented or decremented by this class; they
    ''' only hold whatever value a caller last wrote.
    ''' </summary>
    Public Property Deconto As Integer
        Get
            Return _Deconto
        End Get
        Set(ByVal value As Integer)
            _Deconto = value
        End Set
    End Property
    Public Property Erogazioni As Integer
        Get
            Return _Erogazioni
        End Get
        Set(ByVal value As Integer)
            _Erogazioni = value
        End Set
    End Property
    Public Property Azzeramenti As Integer
        Get
            Return _Azzeramenti
        End Get
        Set(ByVal value As Integer)
            _Azzeramenti = value
        End Set
    End Property
    ''' <summary>
    ''' TelefonoSIM and PrefissoSIM are kept in separate fields and never joined or validated here.
    ''' </summary>
    Public Property TelefonoSIM As String
        Get
            Return _TelefonoSIM
        End Get
        Set(ByVal value As String)
            _TelefonoSIM = value
        End Set
    End Property
    Public Property Modello As String
        Get
            Return _Modello
        End Get
        Set(ByVal value As String)
            _Modello = value
        End Set
    End Property
    Public Property PrefissoSIM As String
        Get
            Return _PrefissoSIM
        End Get
        Set(ByVal value As String)
            _PrefissoSIM = value
        End Set
    End Property
    ''' <summary>
    ''' ConSIMIntegrata is not derived from TelefonoSIM or PrefissoSIM; it stays False until set
    ''' explicitly, whatever the SIM strings contain.
    ''' </summary>
    Public Property ConSIMIntegrata As Boolean
        Get
            Return _ConSIMIntegrata
        End Get
        Set(ByVal value As Boolean)
            _ConSIMIntegrata = value
        End Set
    End Property
#End Region
End Class
