''' <summary>
''' Holds a Status flag and an ErrorBundle; Status starts False and Errore starts as Nothing, so a
''' new instance carries no error until a caller sets one.
''' </summary>
Public Class GenericResponse

    Public Property Status() As Boolean
        Get
            Return m_Status
        End Get
        Set(value As Boolean)
            m_Status = value
        End Set
    End Property
    Private m_Status As Boolean

    Public Property Errore() As ErrorBundle
        Get
            Return m_Errore
        End Get
        Set(value As ErrorBundle)
            m_Errore = value
        End Set
    End Property
    Private m_Errore As ErrorBundle = Nothing

End Class
