''' <summary>
''' Response groups two nested data holders for board service replies and has no members of its own.
''' ControllaVersioneFwResponse carries a result flag, a GUID string, a version string, an integer
''' publication date and a message. GetUpdateFw carries a result flag, a raw byte array and a board
''' id. Each property only reads or writes its private backing field, with no checks or conversions,
''' so callers must fill every value themselves.
''' </summary>
Public Class Response


    Public Class ControllaVersioneFwResponse
        Private _Result As Boolean
        Public Property Result() As Boolean
            Get
                Return _Result
            End Get
            Set(ByVal value As Boolean)
                _Result = value
            End Set
        End Property

        Private _GuidAvailable As String
        Public Property GuidAvailable() As String
            Get
                Return _GuidAvailable
            End Get
            Set(ByVal value As String)
                _GuidAvailable = value
            End Set
        End Property

        Private _Versione As String
        Public Property Versione() As String
            Get
                Return _Versione
            End Get
            Set(ByVal value As String)
                _Versione = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 0, so a reply whose date is never assigned reports 0 rather than an unset
        ''' value.
        ''' </summary>
        Private _DataPubblicazioneUTC As Integer = 0
        Public Property DataPubblicazioneUTC() As Integer
            Get
                Return _DataPubblicazioneUTC
            End Get
            Set(ByVal value As Integer)
                _DataPubblicazioneUTC = value
            End Set
        End Property

        Private _Message As String
        Public Property Message() As String
            Get
                Return _Message
            End Get
            Set(ByVal value As String)
                _Message = value
            End Set
        End Property
    End Class

    Public Class GetUpdateFw
        Private _Result As Boolean
        Public Property Result() As Boolean
            Get
                Return _Result
            End Get
            Set(ByVal value As Boolean)
                _Result = value
            End Set
        End Property
        ''' <summary>
        ''' The getter and setter pass the array reference straight through, so changes a caller
        ''' makes to the returned array also change the array held by this object.
        ''' </summary>
        Private _RowData() As Byte
        Public Property RowData() As Byte()
            Get
                Return _RowData
            End Get
            Set(ByVal value As Byte())
                _RowData = value
            End Set
        End Property
        Private _IdBoard As Integer
        Public Property IdBoard() As Integer
            Get
                Return _IdBoard
            End Get
            Set(ByVal value As Integer)
                _IdBoard = value
            End Set
        End Property

    End Class


End Class
