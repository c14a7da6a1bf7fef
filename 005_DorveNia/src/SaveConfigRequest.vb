''' <summary>
''' Pairs a JsDevice object with a user string; neither has an initializer, so both read as Nothing
''' until set.
''' </summary>
Public Class SaveConfigRequest

    Public Property Device() As JsDevice
        Get
            Return m_Device
        End Get
        Set(value As JsDevice)
            m_Device = value
        End Set
    End Property
    Private m_Device As JsDevice

    Public Property user() As String
        Get
            Return m_User
        End Get
        Set(value As String)
            m_User = value
        End Set
    End Property
    Private m_User As String

End Class
