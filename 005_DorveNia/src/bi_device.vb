''' <summary>
''' Holds a device's manager code as a number (0 to 4,000,000,000, as Avvio accepts).
''' </summary>
Public Class bi_device
    Private _Gestore As Long
    Public Property Gestore() As Long
        Get
            Return _Gestore
        End Get
        Set(ByVal value As Long)
            _Gestore = value
        End Set
    End Property

End Class
