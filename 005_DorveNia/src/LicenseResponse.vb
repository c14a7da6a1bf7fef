''' <summary>
''' Groups two reply shapes as nested classes, and the outer class has no members of its own. Both
''' nested classes pair a Remaining count with an ErrorBundle. LicenseRequest adds IdLicenza, while
''' InvalidateLicense adds a Status flag.
''' </summary>
Public Class LicenseResponse

    Public Class LicenseRequest

        Public Property IdLicenza() As Integer
            Get
                Return m_IdLicenza
            End Get
            Set(value As Integer)
                m_IdLicenza = value
            End Set
        End Property
        ''' <summary>
        ''' IdLicenza and Remaining both start at 0, so an instance that was never filled in looks
        ''' the same as one holding real zeros.
        ''' </summary>
        Private m_IdLicenza As Integer = 0

        Public Property Remaining() As Integer
            Get
                Return m_Remaining
            End Get
            Set(value As Integer)
                m_Remaining = value
            End Set
        End Property
        Private m_Remaining As Integer = 0

        Public Property Errore() As ErrorBundle
            Get
                Return m_Errore
            End Get
            Set(value As ErrorBundle)
                m_Errore = value
            End Set
        End Property
        ''' <summary>
        ''' There is no initializer here, but a reference field still starts as Nothing.
        ''' </summary>
        Private m_Errore As ErrorBundle

    End Class

    Public Class InvalidateLicense

        Public Property Status() As Boolean
            Get
                Return m_Status
            End Get
            Set(value As Boolean)
                m_Status = value
            End Set
        End Property
        ''' <summary>
        ''' The explicit False matches the Boolean default and only makes the starting state
        ''' visible.
        ''' </summary>
        Private m_Status As Boolean = False

        Public Property Remaining() As Integer
            Get
                Return m_Remaining
            End Get
            Set(value As Integer)
                m_Remaining = value
            End Set
        End Property
        Private m_Remaining As Integer = 0

        Public Property Errore() As ErrorBundle
            Get
                Return m_Errore
            End Get
            Set(value As ErrorBundle)
                m_Errore = value
            End Set
        End Property
        Private m_Errore As ErrorBundle
    End Class

End Class
