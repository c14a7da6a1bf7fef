''' <summary>
''' Holds one record as a flat set of properties: integer ids, a Guid string, many text fields,
''' Boolean flags, and three Date values. Every field has an explicit initializer, so strings start
''' empty rather than Nothing, integers at 0, Booleans at False, and Dates at the Date default.
''' Because these defaults are ordinary values, a new instance is indistinguishable from one filled
''' with the same values. Any check for an unloaded object has to rely on fields such as IdUtente
''' being 0.
''' </summary>
Public Class UtenteJs

#Region "Properties"

    ''' <summary>
    ''' IdUtente and IdAzienda both default to 0, so an object that was never loaded carries 0 in
    ''' each.
    ''' </summary>
    Public Property IdUtente() As Integer
        Get
            Return m_IdUtente
        End Get
        Set(value As Integer)
            m_IdUtente = value
        End Set
    End Property
    Private m_IdUtente As Integer = 0

    Public Property Guid() As String
        Get
            Return m_Guid
        End Get
        Set(value As String)
            m_Guid = value
        End Set
    End Property
    ''' <summary>
    ''' Guid is stored as a String, not a System.Guid, so no format is enforced and its starting
    ''' value is an empty string.
    ''' </summary>
    Private m_Guid As String = ""

    Public Property IdAzienda() As Integer
        Get
            Return m_IdAzienda
        End Get
        Set(value As Integer)
            m_IdAzienda = value
        End Set
    End Property
    Private m_IdAzienda As Integer = 0

    Public Property Nome() As String
        Get
            Return m_Nome
        End Get
        Set(value As String)
            m_Nome = value
        End Set
    End Property
    Private m_Nome As String = ""

    Public Property Cognome() As String
        Get
            Return m_Cognome
        End Get
        Set(value As String)
            m_Cognome = value
        End Set
    End Property
    Private m_Cognome As String = ""

    Public Property DataNascita() As Date
        Get
            Return m_DataNascita
        End Get
        Set(value As Date)
            m_DataNascita = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing to a Date yields DateTime.MinValue, not a null. Code that needs to know
    ''' whether the date was set must compare against that value.
    ''' </summary>
    Private m_DataNascita As Date = Nothing

    Public Property Indirizzo() As String
        Get
            Return m_Indirizzo
        End Get
        Set(value As String)
            m_Indirizzo = value
        End Set
    End Property
    Private m_Indirizzo As String = ""

    Public Property Citta() As String
        Get
            Return m_Citta
        End Get
        Set(value As String)
            m_Citta = value
        End Set
    End Property
    Private m_Citta As String = ""

    Public Property Provincia() As String
        Get
            Return m_Provincia
        End Get
        Set(value As String)
            m_Provincia = value
        End Set
    End Property
    Private m_Provincia As String = ""

    ''' <summary>
    ''' Cap is a String, so any leading zeros are kept exactly as assigned.
    ''' </summary>
    Public Property Cap() As String
        Get
            Return m_Cap
        End Get
        Set(value As String)
            m_Cap = value
        End Set
    End Property
    Private m_Cap As String = ""

    Public Property Qualifica() As String
        Get
            Return m_Qualifica
        End Get
        Set(value As String)
            m_Qualifica = value
        End Set
    End Property
    Private m_Qualifica As String = ""

    Public Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(value As String)
            m_UserName = value
        End Set
    End Property
    Private m_UserName As String = ""

    ''' <summary>
    ''' The lowercase name is only spelling, and VB treats password and Password as the same member
    ''' name.
    ''' </summary>
    Public Property password() As String
        Get
            Return m_password
        End Get
        Set(value As String)
            m_password = value
        End Set
    End Property
    Private m_password As String = ""

    Public Property EMail() As String
        Get
            Return m_EMail
        End Get
        Set(value As String)
            m_EMail = value
        End Set
    End Property
    Private m_EMail As String = ""

    Public Property Eliminato() As Boolean
        Get
            Return m_Eliminato
        End Get
        Set(value As Boolean)
            m_Eliminato = value
        End Set
    End Property
    Private m_Eliminato As Boolean = False

    ''' <summary>
    ''' Expirtime is an Integer while Scadenza is a String. Nothing in this class keeps them
    ''' consistent, so each must be set on its own.
    ''' </summary>
    Public Property Expirtime() As Integer
        Get
            Return m_Expirtime
        End Get
        Set(value As Integer)
            m_Expirtime = value
        End Set
    End Property
    Private m_Expirtime As Integer = 0

    ''' <summary>
    ''' Lastlogin is text rather than a Date. Any parsing or culture-dependent formatting therefore
    ''' happens outside this class.
    ''' </summary>
    Public Property Lastlogin() As String
        Get
            Return m_Lastlogin
        End Get
        Set(value As String)
            m_Lastlogin = value
        End Set
    End Property
    Private m_Lastlogin As String = ""

    Public Property Scadenza() As String
        Get
            Return m_Scadenza
        End Get
        Set(value As String)
            m_Scadenza = value
        End Set
    End Property
    Private m_Scadenza As String = ""

    ''' <summary>
    ''' DSNToUse starts empty, and nothing here checks that it holds a usable value before it is
    ''' read.
    ''' </summary>
    Public Property DSNToUse() As String
        Get
            Return m_DSNToUse
        End Get
        Set(value As String)
            m_DSNToUse = value
        End Set
    End Property
    Private m_DSNToUse As String = ""

    Public Property ManageUsers() As Boolean
        Get
            Return m_ManageUsers
        End Get
        Set(value As Boolean)
            m_ManageUsers = value
        End Set
    End Property
    Private m_ManageUsers As Boolean = False

    Public Property NumModalitaDA() As Integer
        Get
            Return m_NumModalitaDA
        End Get
        Set(value As Integer)
            m_NumModalitaDA = value
        End Set
    End Property
    Private m_NumModalitaDA As Integer = 0

    ''' <summary>
    ''' Unlike Scadenza, ScadenzaModDA is a Date, so its unset value is DateTime.MinValue rather
    ''' than an empty string.
    ''' </summary>
    Public Property ScadenzaModDA() As Date
        Get
            Return m_ScadenzaModDA
        End Get
        Set(value As Date)
            m_ScadenzaModDA = value
        End Set
    End Property
    Private m_ScadenzaModDA As Date = Nothing

    Public Property RegisterId() As String
        Get
            Return m_RegisterId
        End Get
        Set(value As String)
            m_RegisterId = value
        End Set
    End Property
    Private m_RegisterId As String = ""

    ''' <summary>
    ''' Enabled and Eliminato are independent Booleans. The class allows both to be True at once and
    ''' does not tie them together.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(value As Boolean)
            m_Enabled = value
        End Set
    End Property
    Private m_Enabled As Boolean = False

    ''' <summary>
    ''' Culture starts as an empty string here, while LoginData.culture starts as Nothing, so code
    ''' copying between them sees two different unset values.
    ''' </summary>
    Public Property Culture() As String
        Get
            Return m_Culture
        End Get
        Set(value As String)
            m_Culture = value
        End Set
    End Property
    Private m_Culture As String = ""

    ''' <summary>
    ''' The same Date default applies as for DataNascita: Nothing becomes DateTime.MinValue.
    ''' </summary>
    Public Property InvioUltimoriepilogoGiornaliero() As Date
        Get
            Return m_InvioUltimoriepilogoGiornaliero
        End Get
        Set(value As Date)
            m_InvioUltimoriepilogoGiornaliero = value
        End Set
    End Property
    Private m_InvioUltimoriepilogoGiornaliero As Date = Nothing

    ''' <summary>
    ''' DBVersion defaults to 0, which is indistinguishable from an assigned 0.
    ''' </summary>
    Public Property DBVersion() As Integer
        Get
            Return m_DBVersion
        End Get
        Set(value As Integer)
            m_DBVersion = value
        End Set
    End Property
    Private m_DBVersion As Integer = 0

    ''' <summary>
    ''' AccessLevel is a plain Integer with no range check, so any value, negatives included, is
    ''' stored as given.
    ''' </summary>
    Public Property AccessLevel() As Integer
        Get
            Return m_AccessLevel
        End Get
        Set(value As Integer)
            m_AccessLevel = value
        End Set
    End Property
    Private m_AccessLevel As Integer = 0

    ''' <summary>
    ''' admin, jsAdmin and ManageUsers are separate flags. Setting one changes no other, and nothing
    ''' here combines them with AccessLevel.
    ''' </summary>
    Public Property admin() As Boolean
        Get
            Return m_admin
        End Get
        Set(value As Boolean)
            m_admin = value
        End Set
    End Property
    Private m_admin As Boolean = False

    Public Property isARD() As Boolean
        Get
            Return m_isARD
        End Get
        Set(value As Boolean)
            m_isARD = value
        End Set
    End Property
    Private m_isARD As Boolean = False

    Public Property jsAdmin() As Boolean
        Get
            Return m_jsAdmin
        End Get
        Set(value As Boolean)
            m_jsAdmin = value
        End Set
    End Property
    Private m_jsAdmin As Boolean = False

#End Region

End Class
