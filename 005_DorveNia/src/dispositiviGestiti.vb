''' <summary>
''' Holds four string values for one entry, each property reading and writing its own private field
''' with an empty-string default and no validation.
''' </summary>
Public Class DispositiviGestiti
#Region "Variables"
    Private _Nome As String = ""
    Private _IDDevice As String = ""
    ''' <summary>
    ''' VID and PID are stored as text, so no hexadecimal or numeric parsing takes place here.
    ''' </summary>
    Private _VID As String = ""
    Private _PID As String = ""
#End Region
#Region "Properties"
    Public Property Nome As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property
    Public Property IDDevice As String
        Get
            Return _IDDevice
        End Get
        Set(ByVal value As String)
            _IDDevice = value
        End Set
    End Property
    Public Property VID As String
        Get
            Return _VID
        End Get
        Set(ByVal value As String)
            _VID = value
        End Set
    End Property
    Public Property PID As String
        Get
            Return _PID
        End Get
        Set(ByVal value As String)
            _PID = value
        End Set
    End Property
#End Region
End Class
