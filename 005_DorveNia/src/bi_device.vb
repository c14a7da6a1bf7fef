''' <summary>
''' Holds a device's manager code as an integer.
''' </summary>
Public Class bi_device
    Private _Gestore As Integer
    Public Property Gestore() As Integer
        Get
            Return _Gestore
        End Get
        Set(ByVal value As Integer)
            _Gestore = value
        End Set
    End Property

End Class
