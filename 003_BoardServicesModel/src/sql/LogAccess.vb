Imports System.Data

Namespace sql
''' <summary>
''' Maps one row of the LogAccess table. The finder methods are instance methods that build and
''' return new LogAccess objects, so the instance they are called on is used only as a receiver.
''' </summary>
Public Class LogAccess
    Private _IdLogAccess As Integer
    Public Property IdLogAccess() As Integer
        Get
            Return _IdLogAccess
        End Get
        Set(ByVal value As Integer)
            _IdLogAccess = value
        End Set
    End Property
    ''' <summary>
    ''' Guid is a value type, so assigning Nothing stores Guid.Empty rather than a null.
    ''' </summary>
    Private _Guid As Guid
    Public Property Guid() As Guid
        Get
            Return _Guid
        End Get
        Set(ByVal value As Guid)
            _Guid = value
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
    ''' <summary>
    ''' Assigning Nothing to a Date stores Date.MinValue, and AddInDB and UpdateInDB treat that
    ''' value as "no date" and leave the column out.
    ''' </summary>
    Private _DataRichiesta As Date
    Public Property DataRichiesta() As Date
        Get
            Return _DataRichiesta
        End Get
        Set(ByVal value As Date)
            _DataRichiesta = value
        End Set
    End Property
    Private _VersioneHW As String
    Public Property VersioneHW() As String
        Get
            Return _VersioneHW
        End Get
        Set(ByVal value As String)
            _VersioneHW = value
        End Set
    End Property
    Private _VersioneFW As String
    Public Property VersioneFW() As String
        Get
            Return _VersioneFW
        End Get
        Set(ByVal value As String)
            _VersioneFW = value
        End Set
    End Property
    Private _Seriale As String
    Public Property Seriale() As String
        Get
            Return _Seriale
        End Get
        Set(ByVal value As String)
            _Seriale = value
        End Set
    End Property
    Private _Operazione As String
    Public Property Operazione() As String
        Get
            Return _Operazione
        End Get
        Set(ByVal value As String)
            _Operazione = value
        End Set
    End Property
    Private _AppVersion As String
    Public Property AppVersion() As String
        Get
            Return _AppVersion
        End Get
        Set(ByVal value As String)
            _AppVersion = value
        End Set
    End Property
    Private _UserName As String
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property
    ''' <summary>
    ''' Strings start as empty strings rather than Nothing, so AddInDB sends them as "" unless a
    ''' caller later sets them to Nothing.
    ''' </summary>
    Public Sub New()
        IdLogAccess = 0
        Guid = Nothing
        IdBoard = 0
        DataRichiesta = Nothing
        VersioneHW = ""
        VersioneFW = ""
        Seriale = ""
        Operazione = ""
        AppVersion = ""
        UserName = ""
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row matches, and otherwise maps only the first row. The integer id
    ''' is concatenated straight into the SQL text.
    ''' </summary>
    Public Function FindById(MyId As Integer, DSNToUse As String) As LogAccess
        Dim myLogAccess As New LogAccess
        Dim myDS As DataSet = DBUtil.GetDTS("Select * from LogAccess where IdLogAccess=" & MyId, DSNToUse)
        If myDS.Tables(0).Rows.Count > 0 Then
            ' Values are turned into strings and implicitly converted back to the property types,
            ' so a string-to-Date conversion follows the current culture.
            myLogAccess.IdLogAccess = myDS.Tables(0).Rows(0)("IdLogAccess").ToString()
            If Not IsDBNull(myDS.Tables(0).Rows(0)("Guid")) Then
                myLogAccess.Guid = New Guid(myDS.Tables(0).Rows(0)("Guid").ToString())
            Else
                ' A DBNull Guid column becomes Guid.Empty.
                myLogAccess.Guid = Nothing
            End If
            myLogAccess.IdBoard = myDS.Tables(0).Rows(0)("IdBoard").ToString()
            If Not IsDBNull(myDS.Tables(0).Rows(0)("DataRichiesta")) Then
                myLogAccess.DataRichiesta = myDS.Tables(0).Rows(0)("DataRichiesta").ToString()
            Else
                myLogAccess.DataRichiesta = Nothing
            End If
            myLogAccess.VersioneHW = myDS.Tables(0).Rows(0)("VersioneHW").ToString()
            myLogAccess.VersioneFW = myDS.Tables(0).Rows(0)("VersioneFW").ToString()
            myLogAccess.Seriale = myDS.Tables(0).Rows(0)("Seriale").ToString()
            myLogAccess.Operazione = myDS.Tables(0).Rows(0)("Operazione").ToString()
            myLogAccess.AppVersion = myDS.Tables(0).Rows(0)("AppVersion").ToString()
            myLogAccess.UserName = myDS.Tables(0).Rows(0)("UserName").ToString()
        Else
            myLogAccess = Nothing
        End If
        ' The object being returned holds copied values, so disposing the DataSet here does not
        ' affect it.
        myDS.Dispose()
        myDS = Nothing
        Return myLogAccess
    End Function

    ''' <summary>
    ''' Returns the value from DBUtil.InsertInDB and copies it into IdLogAccess only when it is
    ''' greater than 0. A result of 0 or less leaves IdLogAccess as it was.
    ''' </summary>
    Public Function AddInDB(DSNToUse As String) As Long
        Dim dbParameter As New Util.Dbparameter
        Dim idNewLogAccess As Long = 0
        ' IsNothing boxes the value-type Guid and IdBoard, and a boxed value is never Nothing, so
        ' both parameters are always added, including Guid.Empty and 0.
        If Not IsNothing(Guid) Then dbParameter.Add("@Guid", SqlDbType.UniqueIdentifier, Guid)
        If Not IsNothing(IdBoard) Then dbParameter.Add("@IdBoard", SqlDbType.Int, IdBoard)
        ' A default Date, which is MinValue, is skipped, so this insert sends no value for
        ' DataRichiesta.
        If DataRichiesta <> Nothing Then dbParameter.Add("@DataRichiesta", SqlDbType.DateTime, DataRichiesta)
        If Not IsNothing(VersioneHW) Then dbParameter.Add("@VersioneHW", SqlDbType.VarChar, VersioneHW)
        If Not IsNothing(VersioneFW) Then dbParameter.Add("@VersioneFW", SqlDbType.VarChar, VersioneFW)
        If Not IsNothing(Seriale) Then dbParameter.Add("@Seriale", SqlDbType.VarChar, Seriale)
        If Not IsNothing(Operazione) Then dbParameter.Add("@Operazione", SqlDbType.VarChar, Operazione)
        If Not IsNothing(AppVersion) Then dbParameter.Add("@AppVersion", SqlDbType.VarChar, AppVersion)
        If Not IsNothing(UserName) Then dbParameter.Add("@UserName", SqlDbType.VarChar, UserName)
        idNewLogAccess = DBUtil.InsertInDB("LogAccess", dbParameter, DSNToUse)
        If idNewLogAccess > 0 Then IdLogAccess = idNewLogAccess
        Return idNewLogAccess
    End Function

    ''' <summary>
    ''' whereCondition is appended as raw SQL after "where", so callers must pass a complete,
    ''' correctly quoted condition. This runs one query for the ids plus one FindById query per row.
    ''' When nothing matches, it returns an empty list, not Nothing.
    ''' </summary>
    Public Function FindByWhereCondition(whereCondition As [String], DSNToUse As String) As List(Of LogAccess)
        Dim myListLogAccess As New List(Of LogAccess)
        Dim myLogAccess As LogAccess
        Dim myDS As DataSet = DBUtil.GetDTS("Select IdLogAccess from LogAccess where " & whereCondition, DSNToUse)
        For i As Integer = 0 To myDS.Tables(0).Rows.Count - 1
            myLogAccess = New LogAccess()
            ' The id arrives as an Object and is implicitly converted to Integer. If the row has
            ' vanished since the first query, FindById returns Nothing, and that Nothing is added
            ' to the list.
            myLogAccess = myLogAccess.FindById(myDS.Tables(0).Rows(i)(0), DSNToUse)
            myListLogAccess.Add(myLogAccess)
        Next
        myDS.Dispose()
        myDS = Nothing
        Return myListLogAccess
    End Function

    Public Function FindByGuid(MyGuid As String, DSNToUse As String) As LogAccess
        Dim myLogAccess As New LogAccess
        ' Single quotes are doubled so that the value stays inside one SQL string literal. For
        ' example, ab'c becomes 'ab''c'. If several rows share the GUID, only the first is mapped.
        Dim myDS As DataSet = DBUtil.GetDTS("Select * from LogAccess where Guid='" & Replace(MyGuid, "'", "''") & "'", DSNToUse)
        If myDS.Tables(0).Rows.Count > 0 Then
            myLogAccess.IdLogAccess = myDS.Tables(0).Rows(0)("IdLogAccess").ToString()
            If Not IsDBNull(myDS.Tables(0).Rows(0)("Guid")) Then
                myLogAccess.Guid = New Guid(myDS.Tables(0).Rows(0)("Guid").ToString())
            Else
                myLogAccess.Guid = Nothing
            End If
            myLogAccess.IdBoard = myDS.Tables(0).Rows(0)("IdBoard").ToString()
            If Not IsDBNull(myDS.Tables(0).Rows(0)("DataRichiesta")) Then
                myLogAccess.DataRichiesta = myDS.Tables(0).Rows(0)("DataRichiesta").ToString()
            Else
                myLogAccess.DataRichiesta = Nothing
            End If
            myLogAccess.VersioneHW = myDS.Tables(0).Rows(0)("VersioneHW").ToString()
            myLogAccess.VersioneFW = myDS.Tables(0).Rows(0)("VersioneFW").ToString()
            myLogAccess.Seriale = myDS.Tables(0).Rows(0)("Seriale").ToString()
            myLogAccess.Operazione = myDS.Tables(0).Rows(0)("Operazione").ToString()
            myLogAccess.AppVersion = myDS.Tables(0).Rows(0)("AppVersion").ToString()
            myLogAccess.UserName = myDS.Tables(0).Rows(0)("UserName").ToString()
        Else
            myLogAccess = Nothing
        End If
        myDS.Dispose()
        myDS = Nothing
        Return myLogAccess
    End Function

    ''' <summary>
    ''' The row is chosen by IdLogAccess alone, so that id must already be set, for example by
    ''' FindById or AddInDB. Unlike AddInDB, every field is passed without a Nothing check except
    ''' DataRichiesta. The return value is whatever DBUtil.UpdateInDB gives back.
    ''' </summary>
    Public Function UpdateInDB(DSNToUse As String) As Long
        Dim dbParameter As New Util.Dbparameter
        Dim dbCondition As New Util.Dbparameter
        dbCondition.Add("@IdLogAccess", SqlDbType.Int, IdLogAccess)
        dbParameter.Add("@Guid", SqlDbType.UniqueIdentifier, Guid)
        dbParameter.Add("@IdBoard", SqlDbType.Int, IdBoard)
        ' A default date is left out of the parameters sent for update, instead of being written
        ' as MinValue.
        If DataRichiesta <> Nothing Then dbParameter.Add("@DataRichiesta", SqlDbType.DateTime, DataRichiesta)
        dbParameter.Add("@VersioneHW", SqlDbType.VarChar, VersioneHW)
        dbParameter.Add("@VersioneFW", SqlDbType.VarChar, VersioneFW)
        dbParameter.Add("@Seriale", SqlDbType.VarChar, Seriale)
        dbParameter.Add("@Operazione", SqlDbType.VarChar, Operazione)
        dbParameter.Add("@AppVersion", SqlDbType.VarChar, AppVersion)
        dbParameter.Add("@UserName", SqlDbType.VarChar, UserName)
        Return DBUtil.UpdateInDB("LogAccess", dbParameter, dbCondition, DSNToUse)
    End Function

End Class
End Namespace
