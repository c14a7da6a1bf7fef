Namespace sql
''' <summary>
''' Maps one row of the fw table, keyed by idfw, to an object. The Find methods build new instances
''' from rows, while AddInDB and UpdateInDB write the current instance's properties back.
''' </summary>
Public Class Firmware
    Public Property IdFirmware As Integer
    Public Property Guid As Guid
    Public Property idboard As Integer
    Public Property VersioneHW As String
    Public Property VersioneFW As String
    Public Property DataPubblicazione As Date
    Public Property Deploy As Boolean
    Public Property fwfile As Byte()
    ''' <summary>
    ''' The defaults mark an unsaved record. IdFirmware 0 means no row yet, and DataPubblicazione
    ''' left at Nothing (for a Date, its minimum value) makes AddInDB and UpdateInDB skip the date
    ''' parameter.
    ''' </summary>
    Sub New()
        Me.IdFirmware = 0
        Me.Guid = System.Guid.Empty
        Me.idboard = 0
        Me.VersioneHW = ""
        Me.VersioneFW = ""
        Me.DataPubblicazione = Nothing
        Me.Deploy = False
        ' An empty array rather than Nothing, so a new instance passes AddInDB's IsNothing test
        ' and sends a zero-length file; UpdateInDB skips it because it also requires Count > 0.
        Me.fwfile = New Byte() {}
    End Sub
    Public Function FindById(ByVal MyId As Integer, ByVal DSNToUse As String) As Firmware

        Dim ClassToReturn As New Firmware
        ' Only the first returned row is used, and callers get Nothing rather than an empty object
        ' when no row has this idfw.
        Dim DSloadToUse As DataSet = DBUtil.GetDTS("Select * from fw where idfw=" & MyId, DSNToUse)
        If DSloadToUse.Tables.Item(0).Rows.Count > 0 Then
            ' Each column is read as text and converted implicitly back to the property type, so
            ' idfw "42" becomes 42 and a Deploy of "True" becomes True. The date conversion
            ' depends on the current culture's date format.
            ClassToReturn.IdFirmware = DSloadToUse.Tables.Item(0).Rows(0).Item("idfw").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid")) Then
                ' The Guid column's text is parsed back into a Guid, and a DBNull column yields
                ' Guid.Empty instead.
                ClassToReturn.Guid = New System.Guid(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid").ToString)
            Else
                ClassToReturn.Guid = System.Guid.Empty
            End If
            ClassToReturn.idboard = DSloadToUse.Tables.Item(0).Rows(0).Item("idboard").ToString
            ClassToReturn.VersioneHW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneHW").ToString
            ClassToReturn.VersioneFW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneFW").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("DataPubblicazione")) Then
                ClassToReturn.DataPubblicazione = DSloadToUse.Tables.Item(0).Rows(0).Item("DataPubblicazione").ToString
            Else
                ClassToReturn.DataPubblicazione = Nothing
            End If
            ClassToReturn.Deploy = DSloadToUse.Tables.Item(0).Rows(0).Item("Deploy").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("fwfile")) Then
                ClassToReturn.fwfile = DSloadToUse.Tables.Item(0).Rows(0).Item("fwfile")
            Else
                ' A DBNull file gives Nothing here, unlike the constructor's empty array, so a
                ' loaded record without a file sends no @fwfile on insert or update.
                ClassToReturn.fwfile = Nothing
            End If
        Else
            ClassToReturn = Nothing
        End If
        DSloadToUse.Dispose()
        DSloadToUse = Nothing
        Return ClassToReturn

    End Function
    Public Function AddInDB(ByVal DSNToUse As String) As Long
        Dim ParamColl As New Util.Dbparameter
        Dim Res As Long = 0
        ' Guid, idboard and Deploy are value types, so these IsNothing tests never fail and the
        ' three parameters are always sent, with Guid.Empty, 0 or False when unset.
        If Not IsNothing(Me.Guid) Then
            ParamColl.Add("@Guid", SqlDbType.UniqueIdentifier, Me.Guid)
        End If
        If Not IsNothing(Me.idboard) Then
            ParamColl.Add("@idboard", SqlDbType.Int, Me.idboard)
        End If
        If Not IsNothing(Me.VersioneHW) Then
            ParamColl.Add("@VersioneHW", SqlDbType.VarChar, Me.VersioneHW)
        End If
        If Not IsNothing(Me.VersioneFW) Then
            ParamColl.Add("@VersioneFW", SqlDbType.VarChar, Me.VersioneFW)
        End If
        ' Comparing with Nothing compares against Date's default value. An unset date sends no
        ' @DataPubblicazione, while any real date is sent.
        If (Me.DataPubblicazione <> Nothing) Then
            ParamColl.Add("@DataPubblicazione", SqlDbType.DateTime, Me.DataPubblicazione)
        End If
        If Not IsNothing(Me.Deploy) Then
            ParamColl.Add("@Deploy", SqlDbType.Bit, Me.Deploy)
        End If
        If Not IsNothing(Me.fwfile) Then
            ParamColl.Add("@fwfile", SqlDbType.Image, Me.fwfile)
        End If
        ' DBUtil.InsertInDB gets the table name and only the collected parameters, and idfw is
        ' never passed. A positive result is taken as the new row's id and stored, so a later
        ' UpdateInDB targets that row.
        Res = DBUtil.InsertInDB("fw", ParamColl, DSNToUse)
        If Res > 0 Then
            Me.IdFirmware = Res
        End If
        Return Res
    End Function
    ''' <summary>
    ''' The caller's text is appended verbatim after "where", so it must be a valid condition on the
    ''' fw table, e.g. "idboard=3 and Deploy=1".
    ''' </summary>
    Public Function FindByWhereCondition(ByVal whereCondition As String, ByVal DSNToUse As String) As List(Of Firmware)
        Dim ListToReturn As New List(Of Firmware)
        Dim [myClass] As Firmware
        Dim DStoUse As DataSet = DBUtil.GetDTS("Select idfw from fw where " & whereCondition, DSNToUse)
        For c = 0 To DStoUse.Tables.Item(0).Rows.Count - 1
            [myClass] = New Firmware
            ' Each id found triggers a full FindById query, so N matches cost N+1 queries. If a
            ' row vanishes between the two queries, FindById returns Nothing and that Nothing is
            ' added to the list.
            [myClass] = [myClass].FindById(DStoUse.Tables.Item(0).Rows(c).Item(0), DSNToUse)
            ListToReturn.Add([myClass])
        Next
        DStoUse.Dispose()
        DStoUse = Nothing
        Return ListToReturn
    End Function
    Public Function FindByGuid(ByVal MyGuid As String, ByVal DSNToUse As String) As Firmware

        Dim ClassToReturn As New Firmware
        Dim DSloadToUse As New DataSet
        Dim ParsedGuid As System.Guid
        ' An unparsable string returns Nothing before any query. A parsed value is rendered by
        ' ToString in the standard hyphenated form, whatever form the caller used.
        If Not System.Guid.TryParse(MyGuid, ParsedGuid) Then
            Return Nothing
        End If
        DSloadToUse = DBUtil.GetDTS("Select * from fw where Guid='" & ParsedGuid.ToString & "'", DSNToUse)
        ' This is the same column mapping as FindById, so a change to column handling must be made
        ' in both places.
        If DSloadToUse.Tables.Item(0).Rows.Count > 0 Then
            ClassToReturn.IdFirmware = DSloadToUse.Tables.Item(0).Rows(0).Item("idfw").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid")) Then
                ClassToReturn.Guid = New System.Guid(DSloadToUse.Tables.Item(0).Rows(0).Item("Guid").ToString)
            Else
                ClassToReturn.Guid = System.Guid.Empty
            End If
            ClassToReturn.idboard = DSloadToUse.Tables.Item(0).Rows(0).Item("idboard").ToString
            ClassToReturn.VersioneHW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneHW").ToString
            ClassToReturn.VersioneFW = DSloadToUse.Tables.Item(0).Rows(0).Item("VersioneFW").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("DataPubblicazione")) Then
                ClassToReturn.DataPubblicazione = DSloadToUse.Tables.Item(0).Rows(0).Item("DataPubblicazione").ToString
            Else
                ClassToReturn.DataPubblicazione = Nothing
            End If
            ClassToReturn.Deploy = DSloadToUse.Tables.Item(0).Rows(0).Item("Deploy").ToString
            If Not IsDBNull(DSloadToUse.Tables.Item(0).Rows(0).Item("fwfile")) Then
                ClassToReturn.fwfile = DSloadToUse.Tables.Item(0).Rows(0).Item("fwfile")
            Else
                ClassToReturn.fwfile = Nothing
            End If
        Else
            ClassToReturn = Nothing
        End If
        DSloadToUse.Dispose()
        DSloadToUse = Nothing
        Return ClassToReturn

    End Function
    Public Function UpdateInDB(ByVal DSNToUse As String) As Long
        Dim ParamColl As New Util.Dbparameter
        Dim WhereCondCollection As New Util.Dbparameter
        ' The row is selected by IdFirmware alone, so the instance must come from a Find method or
        ' a successful AddInDB; with the default 0, the update targets idfw 0.
        WhereCondCollection.Add("@idfw", SqlDbType.Int, Me.IdFirmware)
        ParamColl.Add("@Guid", SqlDbType.UniqueIdentifier, Me.Guid)
        ParamColl.Add("@idboard", SqlDbType.Int, Me.idboard)
        ParamColl.Add("@VersioneHW", SqlDbType.VarChar, Me.VersioneHW)
        ParamColl.Add("@VersioneFW", SqlDbType.VarChar, Me.VersioneFW)
        ' As in AddInDB, the default date is not sent, so the date is left out of the update.
        If (Me.DataPubblicazione <> Nothing) Then
            ParamColl.Add("@DataPubblicazione", SqlDbType.DateTime, Me.DataPubblicazione)
        End If
        ParamColl.Add("@Deploy", SqlDbType.Bit, Me.Deploy)
        ' The file goes into the update only when it has bytes, so an instance loaded with Nothing
        ' or built with the empty array leaves the stored file out of the update.
        If Not IsNothing(Me.fwfile) AndAlso Me.fwfile.Count > 0 Then ParamColl.Add("@fwfile", SqlDbType.Image, Me.fwfile)

        ' Returns DBUtil.UpdateInDB's result unchanged and does not modify IdFirmware.
        Return DBUtil.UpdateInDB("fw", ParamColl, WhereCondCollection, DSNToUse)
    End Function
End Class
End Namespace
