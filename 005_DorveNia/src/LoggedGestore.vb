''' <summary>
''' Bundles a Result flag, an integer status code, Title and Description strings, a utente_db
''' record, NomeAzienda, and the DeviceCount and KeyLicense integers into one object that is passed
''' as a unit. No field has an initializer. Strings and UtenteLoggato start as Nothing, the integers
''' at 0 and Result at False, and each stays that way until a caller assigns it.
''' </summary>
Public Class LoggedGestore

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(value As String)
            m_Description = value
        End Set
    End Property
    Private m_Description As String

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(value As String)
            m_Title = value
        End Set
    End Property
    Private m_Title As String

    Public Property Result() As Boolean
        Get
            Return m_Result
        End Get
        Set(value As Boolean)
            m_Result = value
        End Set
    End Property
    Private m_Result As Boolean

    ''' <summary>
    ''' The default of 0 is also a valid integer, so an unset status code cannot be told apart from
    ''' an assigned 0 by this value alone.
    ''' </summary>
    Public Property StatuscodeLoggedUser() As Integer
        Get
            Return m_StatuscodeLoggedUser
        End Get
        Set(value As Integer)
            m_StatuscodeLoggedUser = value
        End Set
    End Property
    Private m_StatuscodeLoggedUser As Integer

    Public Property UtenteLoggato() As utente_db
        Get
            Return m_UtenteLoggato
        End Get
        Set(value As utente_db)
            m_UtenteLoggato = value
        End Set
    End Property
    ''' <summary>
    ''' UtenteLoggato is a reference, so reading members through it needs a Nothing check until it
    ''' has been assigned.
    ''' </summary>
    Private m_UtenteLoggato As utente_db

    Public Property NomeAzienda() As String
        Get
            Return m_NomeAzienda
        End Get
        Set(value As String)
            m_NomeAzienda = value
        End Set
    End Property
    Private m_NomeAzienda As String

    Public Property DeviceCount() As Integer
        Get
            Return m_DeviceCount
        End Get
        Set(value As Integer)
            m_DeviceCount = value
        End Set
    End Property
    Private m_DeviceCount As Integer

    ''' <summary>
    ''' KeyLicense is an Integer, not text, so any value stored here must fit the signed 32-bit
    ''' range.
    ''' </summary>
    Public Property KeyLicense() As Integer
        Get
            Return m_KeyLicense
        End Get
        Set(value As Integer)
            m_KeyLicense = value
        End Set
    End Property
    Private m_KeyLicense As Integer
End Class
