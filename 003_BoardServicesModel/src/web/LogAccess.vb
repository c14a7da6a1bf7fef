Imports BoardServicesModel.Util
Namespace web
''' <summary>
''' Maps one row of the LogAccess table, keyed by IdLogAccess, using the same load, insert, query
''' and update pattern as Firmware.
''' </summary>
Public Class LogAccess
    Public Property IdLogAccess As Integer
    Public Property Guid As Guid
    Public Property IdBoard As Integer
    Public Property DataRichiesta As Date
    Public Property VersioneHW As String
    Public Property VersioneFW As String
    Public Property Seriale As String
    Public Property Operazione As String
    Public Property AppVersion As String
    Public Property UserName As String
    ''' <summary>
    ''' All strings start as "", so AddInDB sends every text column. DataRichiesta starts at Date's
    ''' default, which AddInDB and UpdateInDB both treat as no date and do not send.
    ''' </summary>
    Sub New()
        Me.IdLogAccess = 0
        Me.Guid = System.Guid.Empty
        Me.IdBoard = 0
        Me.DataRichiesta = Nothing
        Me.VersioneHW = ""
        Me.VersioneFW = ""
        Me.Seriale = ""
        Me.Operazione = ""
        Me.AppVersion = ""
        Me.UserName = ""
    End Sub
    Public Function FindById(ByVal MyId As Integer, ByVal DSNToUse As String) As LogAccess

        Dim ClassToReturn As New LogAccess
        ' MyId is an Integer, so the query text holds only digits. Only the first row is used, and
        ' Nothing comes back when none matches.
        Dim DSloadToUse As DataSet = DbUtil.GetDTS("Select * from LogAccess where IdLogAccess=" & MyId, DSNToUse)
        If DSloadToUse.Tables.Item(0).Rows.Count > 0 Then
            ClassToReturn.IdLogAccess = DSloadToUse.Tables.Item(0).Rows(0).Item("IdLogAccess").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid")) Then
                ClassToReturn.Guid = New System.Guid(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid").ToString)
            Else
                ClassToReturn.Guid = System.Guid.Empty
            End If
            ' IdBoard text such as "7" converts to 7. A DBNull IdBoard gives "", and converting ""
            ' to Integer throws, so that column must hold a value.
            ClassToReturn.IdBoard = DSloadToUse.Tables.Item(0).Rows(0).Item("IdBoard").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("DataRichiesta")) Then
                ' DataRichiesta is converted from its text form, so it round-trips through the
                ' current culture's date format and keeps only the precision that text shows,
                ' without fractional seconds.
                ClassToReturn.DataRichiesta = DSloadToUse.Tables.Item(0).Rows(0).Item("DataRichiesta").ToString
            Else
                ClassToReturn.DataRichiesta = Nothing
            End If
            ClassToReturn.VersioneHW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneHW").ToString
            ClassToReturn.VersioneFW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneFW").ToString
            ' DBNull text columns become "" here because DBNull's ToString is empty. A null in the
            ' table therefore comes back as an empty string and is written back as "" on the next
            ' update.
            ClassToReturn.Seriale = DSloadToUse.Tables.Item(0).Rows(0).Item("Seriale").ToString
            ClassToReturn.Operazione = DSloadToUse.Tables.Item(0).Rows(0).Item("Operazione").ToString
            ClassToReturn.AppVersion = DSloadToUse.Tables.Item(0).Rows(0).Item("AppVersion").ToString
            ClassToReturn.UserName = DSloadToUse.Tables.Item(0).Rows(0).Item("UserName").ToString
        Else
            ClassToReturn = Nothing
        End If
        DSloadToUse.Dispose()
        DSloadToUse = Nothing
        Return ClassToReturn

    End Function
    Public Function AddInDB(ByVal DSNToUse As String) As Long
        Dim ParamColl As New Dbparameter
        Dim Res As Long = 0
        ' The Guid and IdBoard tests always pass for these value types, so both are always sent,
        ' including Guid.Empty and 0.
        If Not IsNothing(Me.Guid) Then
            ParamColl.Add("@Guid", SqlDbType.UniqueIdentifier, Me.Guid)
        End If
        If Not IsNothing(Me.IdBoard) Then
            ParamColl.Add("@IdBoard", SqlDbType.Int, Me.IdBoard)
        End If
        ' Only a non-default date is sent: a DataRichiesta set to Now is included, while a new
        ' instance's default is not.
        If (Me.DataRichiesta <> Nothing) Then
            ParamColl.Add("@DataRichiesta", SqlDbType.DateTime, Me.DataRichiesta)
        End If
        ' These string tests fail only if a caller set the property to Nothing, which leaves that
        ' column out of the insert.
        If Not IsNothing(Me.VersioneHW) Then
            ParamColl.Add("@VersioneHW", SqlDbType.VarChar, Me.VersioneHW)
        End If
        If Not IsNothing(Me.VersioneFW) Then
            ParamColl.Add("@VersioneFW", SqlDbType.VarChar, Me.VersioneFW)
        End If
        If Not IsNothing(Me.Seriale) Then
            ParamColl.Add("@Seriale", SqlDbType.VarChar, Me.Seriale)
        End If
        If Not IsNothing(Me.Operazione) Then
            ParamColl.Add("@Operazione", SqlDbType.VarChar, Me.Operazione)
        End If
        If Not IsNothing(Me.AppVersion) Then
            ParamColl.Add("@AppVersion", SqlDbType.VarChar, Me.AppVersion)
        End If
        If Not IsNothing(Me.UserName) Then
            ParamColl.Add("@UserName", SqlDbType.VarChar, Me.UserName)
        End If
        ' A positive return value is stored as IdLogAccess so the instance can then be updated.
        ' Zero or less leaves IdLogAccess at its previous value and is returned as is.
        Res = DbUtil.InsertInDB("LogAccess", ParamColl, DSNToUse)
        If Res > 0 Then
            Me.IdLogAccess = Res
        End If
        Return Res
    End Function
    Public Function FindByWhereCondition(ByVal whereCondition As String, ByVal DSNToUse As String) As List(Of LogAccess)
        Dim ListToReturn As New List(Of LogAccess)
        Dim [myClass] As LogAccess
        ' whereCondition is appended verbatim, e.g. "IdBoard=5 and Operazione='x'", and only the
        ' ids are fetched here.
        Dim DStoUse As DataSet = DbUtil.GetDTS("Select IdLogAccess from LogAccess where " & whereCondition, DSNToUse)
        For c = 0 To DStoUse.Tables.Item(0).Rows.Count - 1
            [myClass] = New LogAccess
            ' Each id is reloaded through FindById, one query per row, in the order the rows came
            ' back. A row removed meanwhile becomes a Nothing entry in the list.
            [myClass] = [myClass].FindById(DStoUse.Tables.Item(0).Rows(c).Item(0), DSNToUse)
            ListToReturn.Add([myClass])
        Next
        DStoUse.Dispose()
        DStoUse = Nothing
        Return ListToReturn
    End Function
    Public Function FindByGuid(ByVal MyGuid As String, ByVal DSNToUse As String) As LogAccess

        Dim ClassToReturn As New LogAccess
        Dim DSloadToUse As New DataSet
        Dim ParsedGuid As System.Guid
        ' Parsing first means malformed input returns Nothing without querying, and the query gets
        ' the canonical hyphenated form of the GUID.
        If Not System.Guid.TryParse(MyGuid, ParsedGuid) Then
            Return Nothing
        End If
        DSloadToUse = DbUtil.GetDTS("Select * from LogAccess where Guid='" & ParsedGuid.ToString & "'", DSNToUse)
        If DSloadToUse.Tables.Item(0).Rows.Count > 0 Then
            ' This is the same mapping as FindById, so a column change has to be made in both.
            ClassToReturn.IdLogAccess = DSloadToUse.Tables.Item(0).Rows(0).Item("IdLogAccess").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid")) Then
                ClassToReturn.Guid = New System.Guid(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid").ToString)
            Else
                ClassToReturn.Guid = System.Guid.Empty
            End If
            ClassToReturn.IdBoard = DSloadToUse.Tables.Item(0).Rows(0).Item("IdBoard").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("DataRichiesta")) Then
                ClassToReturn.DataRichiesta = DSloadToUse.Tables.Item(0).Rows(0).Item("DataRichiesta").ToString
            Else
                ClassToReturn.DataRichiesta = Nothing
            End If
            ClassToReturn.VersioneHW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneHW").ToString
            ClassToReturn.VersioneFW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneFW").ToString
            ClassToReturn.Seriale = DSloadToUse.Tables.Item(0).Rows(0).Item("Seriale").ToString
            ClassToReturn.Operazione = DSloadToUse.Tables.Item(0).Rows(0).Item("Operazione").ToString
            ClassToReturn.AppVersion = DSloadToUse.Tables.Item(0).Rows(0).Item("AppVersion").ToString
            ClassToReturn.UserName = DSloadToUse.Tables.Item(0).Rows(0).Item("UserName").ToString
        Else
            ClassToReturn = Nothing
        End If
        DSloadToUse.Dispose()
        DSloadToUse = Nothing
        Return ClassToReturn

    End Function
    Public Function UpdateInDB(ByVal DSNToUse As String) As Long
        Dim ParamColl As New Dbparameter
        Dim WhereCondCollection As New Dbparameter
        ' The where set holds only IdLogAccess, so an instance still at 0 targets row 0.
        WhereCondCollection.Add("@IdLogAccess", SqlDbType.Int, Me.IdLogAccess)
        ParamColl.Add("@Guid", SqlDbType.UniqueIdentifier, Me.Guid)
        ParamColl.Add("@IdBoard", SqlDbType.Int, Me.IdBoard)
        ' A default date is not sent, so that column is left out of the update.
        If (Me.DataRichiesta <> Nothing) Then
            ParamColl.Add("@DataRichiesta", SqlDbType.DateTime, Me.DataRichiesta)
        End If
        ParamColl.Add("@VersioneHW", SqlDbType.VarChar, Me.VersioneHW)
        ParamColl.Add("@VersioneFW", SqlDbType.VarChar, Me.VersioneFW)
        ' Unlike AddInDB, the strings are added without a Nothing check, so a property set to
        ' Nothing is still passed to DbUtil.UpdateInDB.
        ParamColl.Add("@Seriale", SqlDbType.VarChar, Me.Seriale)
        ParamColl.Add("@Operazione", SqlDbType.VarChar, Me.Operazione)
        ParamColl.Add("@AppVersion", SqlDbType.VarChar, Me.AppVersion)
        ParamColl.Add("@UserName", SqlDbType.VarChar, Me.UserName)
        ' Returns DbUtil.UpdateInDB's value unchanged.
        Return DbUtil.UpdateInDB("LogAccess", ParamColl, WhereCondCollection, DSNToUse)
    End Function
End Class
End Namespace
