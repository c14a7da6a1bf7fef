''' <summary>
''' Holds a Username and Password pair along with a culture string, four CustomField slots,
''' appVersion, and phone and OS descriptors, all kept as plain strings. No member has an
''' initializer, so anything that is never assigned stays Nothing rather than empty. Code that calls
''' string methods on these values should test for Nothing first. UtenteJs behaves differently
''' because its strings start as empty.
''' </summary>
Public Class LoginData
    Public Property Username() As String
        Get
            Return m_Username
        End Get
        Set(value As String)
            m_Username = value
        End Set
    End Property
    Private m_Username As String
    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(value As String)
            m_Password = value
        End Set
    End Property
    Private m_Password As String
    ''' <summary>
    ''' The lowercase name is only spelling. VB member names are case-insensitive, so code may refer
    ''' to this as Culture.
    ''' </summary>
    Public Property culture() As String
        Get
            Return m_culture
        End Get
        Set(value As String)
            m_culture = value
        End Set
    End Property
    Private m_culture As String
    ''' <summary>
    ''' The four CustomField properties have no fixed meaning in this class. Each is an independent
    ''' string slot with no validation.
    ''' </summary>
    Public Property CustomField1() As String
        Get
            Return m_CustomField1
        End Get
        Set(value As String)
            m_CustomField1 = value
        End Set
    End Property
    Private m_CustomField1 As String
    Public Property CustomField2() As String
        Get
            Return m_CustomField2
        End Get
        Set(value As String)
            m_CustomField2 = value
        End Set
    End Property
    Private m_CustomField2 As String
    Public Property CustomField3() As String
        Get
            Return m_CustomField3
        End Get
        Set(value As String)
            m_CustomField3 = value
        End Set
    End Property
    Private m_CustomField3 As String
    Public Property CustomField4() As String
        Get
            Return m_CustomField4
        End Get
        Set(value As String)
            m_CustomField4 = value
        End Set
    End Property
    Private m_CustomField4 As String
    ''' <summary>
    ''' appVersion is free text that nothing here parses, so comparing two versions as strings is
    ''' lexical, not numeric.
    ''' </summary>
    Public Property appVersion() As String
        Get
            Return m_appVersion
        End Get
        Set(value As String)
            m_appVersion = value
        End Set
    End Property
    Private m_appVersion As String
    Public Property PhoneBrand() As String
        Get
            Return m_PhoneBrand
        End Get
        Set(value As String)
            m_PhoneBrand = value
        End Set
    End Property
    Private m_PhoneBrand As String
    Public Property PhoneModel() As String
        Get
            Return m_PhoneModel
        End Get
        Set(value As String)
            m_PhoneModel = value
        End Set
    End Property
    Private m_PhoneModel As String
    ''' <summary>
    ''' OsSdk and OsVersion are strings even when they hold numbers. A numeric check needs an
    ''' explicit conversion, which fails on empty input or on Nothing.
    ''' </summary>
    Public Property OsSdk() As String
        Get
            Return m_OsSdk
        End Get
        Set(value As String)
            m_OsSdk = value
        End Set
    End Property
    Private m_OsSdk As String
    Public Property OsVersion() As String
        Get
            Return m_OsVersion
        End Get
        Set(value As String)
            m_OsVersion = value
        End Set
    End Property
    Private m_OsVersion As String
End Class
