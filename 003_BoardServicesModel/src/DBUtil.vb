Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
''' <summary>
''' Shared ADO.NET helpers for SQL Server. Every call opens and closes its own SqlConnection, using
''' DSNToBind when it is not blank and DSNToUse otherwise.
''' </summary>
Public Class DBUtil

    ''' <summary>
    ''' Connection string for every call that leaves DSNToBind at its default.
    ''' </summary>
    Public Shared Property DSNToUse As String = ""

    ''' <summary>
    ''' Runs StrSql exactly as given and returns the filled DataSet. Exceptions from Open or Fill
    ''' reach the caller.
    ''' </summary>
    Public Shared Function GetDTS(ByVal StrSql As String, Optional ByVal DSNToBind As String = "") As DataSet

        Dim CN = New SqlConnection

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)
        Dim DA = New SqlDataAdapter
        Dim DTS = New DataSet
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = CN


        cmd.CommandText = StrSql

        DA.SelectCommand = cmd
        CN.Open()

        Try
            DA.Fill(DTS)
        Finally
            CN.Close()
        End Try
        GetDTS = DTS


        CN = Nothing
        cmd = Nothing
        DTS = Nothing


    End Function

    Public Shared Function GetDTS(ByVal StrSql As String, ByVal parameter As Util.Dbparameter, Optional ByVal DSNToBind As String = "") As DataSet

        Dim CN = New SqlConnection
        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)
        Dim DA = New SqlDataAdapter
        Dim DTS = New DataSet
        Dim cmd = New SqlClient.SqlCommand
        cmd.Connection = CN


        cmd.CommandText = StrSql

        ' --------- creo il SqlCommand per inserire nel database usando i parametri passati --------
        For x = 1 To parameter.Count
            cmd.Parameters.Add(parameter.Key(x).ToString, parameter.Type(parameter.Key(x)))
            cmd.Parameters(parameter.Key(x).ToString).Value = parameter.Value(parameter.Key(x))
        Next

        DA.SelectCommand = cmd
        CN.Open()

        Try
            DA.Fill(DTS)
        Finally
            CN.Close()
        End Try
        GetDTS = DTS


        CN = Nothing
        DA = Nothing
        cmd = Nothing
        DTS = Nothing


    End Function


    ''' <summary>
    ''' Each key must be a one-character prefix followed by the column name, because Mid(key, 2)
    ''' drops that first character to get the column. Returns the new identity, or 0 when the insert
    ''' fails or no identity is produced.
    ''' </summary>
    Public Shared Function InsertInDB(ByVal TableName As String, ByVal Parametri As Util.Dbparameter, Optional ByVal DSNToBind As String = "") As Long

        InsertInDB = -1

        Dim CN As New SqlConnection
        Dim cmd As New SqlCommand

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)

        ' --------- Creazione SQL per inserimento --------

        Dim sql As String = "INSERT INTO " & TableName & " "

        Dim sql1 As String = "("

        Dim sql2 As String = "( "

        For x = 1 To Parametri.Count
            sql1 = sql1 & Mid(Parametri.Key(x).ToString, 2)
            ' With keys "@A" and "@B" this builds "INSERT INTO T (A,B) VALUES ( @A,@B) ". With no
            ' keys the list is never closed, so the insert fails and returns 0.
            If x = Parametri.Count Then sql1 = sql1 & ") " Else sql1 = sql1 & ","
        Next

        sql = sql & sql1

        For x = 1 To Parametri.Count
            sql2 = sql2 & Parametri.Key(x).ToString
            If x = Parametri.Count Then sql2 = sql2 & ") " Else sql2 = sql2 & ","
        Next

        sql = sql & "VALUES " & sql2


        ' --------- creo il SqlCommand per inserire nel database usando i parametri passati --------
        For x = 1 To Parametri.Count
            cmd.Parameters.Add(Parametri.Key(x).ToString, Parametri.Type(Parametri.Key(x).ToString)).Value = Parametri.Value(Parametri.Key(x).ToString)
        Next

        CN.Open()
        cmd.CommandText = sql.ToString
        cmd.Connection = CN

        Try
            ' The exception is discarded, so callers only see 0.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CN.Close()
            InsertInDB = 0
            Exit Function
        End Try


        ' --------- Ricerco ID dell'ultimo inserimento --------

        cmd.CommandText = "Select distinct @@identity from " & TableName
        ' Reuses the same command on the still-open connection, so @@identity reads the session
        ' that ran the INSERT. This must stay before CN.Close. DISTINCT collapses the
        ' one-row-per-table-row result to a single value.
        Dim DA = New SqlDataAdapter

        DA.SelectCommand = cmd
        Dim DTS As New DataSet

        DA.Fill(DTS)


        CN.Close()

        ' @@identity is NULL when the session has generated no identity value, for example on a
        ' table without an identity column.
        If Not IsDBNull(DTS.Tables(0).Rows(0).Item(0)) Then
            InsertInDB = DTS.Tables(0).Rows(0).Item(0)
        Else
            InsertInDB = 0
        End If

    End Function

    ' -----------------------------------------------------------------------------------------------------------------------------
    ' Funzione che permette di cancellare e/o inserire e fare le Update
    ' Input: Sql-->Stringa sql da eseguire
    ' 
    '
    ' Output: Ok=True, Errore=False
    '
    ' Nota: se ci passo una DSNToBind faccio il touch di quel database al posto di quello in DBUtil.DSNToUse
    '
    ' -----------------------------------------------------------------------------------------------------------------------------
    Public Shared Function ExecuteCommandOnDBnoDTS(ByVal StrSqlToExecute As String, ByVal parameter As Util.Dbparameter, ByRef ErrMsg As String, Optional ByVal DSNToBind As String = "") As Boolean
        ' Dichiarazione variabili'

        Dim CN = New SqlConnection

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)

        Dim cmd As New SqlClient.SqlCommand
        cmd.CommandText = StrSqlToExecute
        cmd.Connection = CN

        ' --------- creo il SqlCommand per inserire nel database usando i parametri passati --------
        For x = 1 To parameter.Count
            cmd.Parameters.Add(parameter.Key(x).ToString, parameter.Type(parameter.Key(x)))
            cmd.Parameters(parameter.Key(x).ToString).Value = parameter.Value(parameter.Key(x))
        Next

        ' Eseguo il comando
        Try
            CN.Open()
            cmd.ExecuteNonQuery()
            CN.Close()
            Return True
        Catch ex As Exception
            CN.Close()
            ' ErrMsg is written only here. On success it keeps whatever the caller passed in.
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above, but without parameters: the statement text runs exactly as
    ''' passed.
    ''' </summary>
    Public Shared Function ExecuteCommandOnDBnoDTS(ByVal StrSqlToExecute As String, ByRef ErrMsg As String, Optional ByVal DSNToBind As String = "") As Boolean
        ' Dichiarazione variabili'

        Dim CN = New SqlConnection

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)

        Dim cmd As New SqlClient.SqlCommand
        cmd.CommandText = StrSqlToExecute
        cmd.Connection = CN

        ' Eseguo il comando
        Try
            CN.Open()
            cmd.ExecuteNonQuery()
            CN.Close()
            Return True
        Catch ex As Exception
            CN.Close()
            ErrMsg = ex.Message
            Return False
        End Try
    End Function

    ' -----------------------------------------------------------------------------------------------------------------------------
    ' Funzione che permette di effettuare inserimenti/update di record in una tabella senza dover costruire la stringa sql. 
    ' Questa funzione controlla se un record è già presente e quindi lo aggiorna oppure lo inserisce
    ' Input: TableName  --> Nome della tabella
    '        Parametri  --> Lista di parametri da aggiornare avendo l'accortezza di mettere l'oggetto Dbparameter.Type 
    '                        uguale al Type di Default della tabella. 
    '        ParametriWhere   -->   dove aggiungere query il dbparameter come da esempio
    '        AggiungiParametriWhereInInsert --> Se true i parametri di Where verranno aggiunti ai parametri dell'inserimento
    ' Output: 1=Ok
    '         0=Errore
    Public Shared Function InsertORUpdateInDB(ByVal TableName As String, ByVal Parametri As Util.Dbparameter, ByVal ParametriWhere As Util.Dbparameter, Optional ByVal DSNToBind As String = "", Optional AggiungiParametriWhereInInsert As Boolean = False) As Long
        ' Rows are matched on every ParametriWhere column, joined with AND. With no where keys the
        ' statement ends in "WHERE ", GetDTS throws, and the function returns 0.
        Dim sql As String
        Dim Ris As DataSet
        Dim Esito As Long = 1

        ' Costruisco Sql
        sql = "SELECT * from " & TableName
        sql = sql & " WHERE "
        For x = 1 To ParametriWhere.Count
            ' Key "@Id" gives "Id=@Id". The same ParametriWhere then supplies the values to
            ' GetDTS.
            sql = sql & Mid(ParametriWhere.Key(x).ToString, 2) & "=" & ParametriWhere.Key(x).ToString
            If x = ParametriWhere.Count Then sql = sql & " " Else sql = sql & " And "
        Next
        Try
            Ris = New DataSet
            Ris = GetDTS(sql, ParametriWhere, IIf(DSNToBind <> "", DSNToBind, DSNToUse))
            ' If any row matches, the update touches every row matching the where columns.
            If Ris.Tables(0).Rows.Count > 0 Then
                Esito = UpdateInDB(TableName, Parametri, ParametriWhere, IIf(DSNToBind <> "", DSNToBind, DSNToUse))
            Else
                If AggiungiParametriWhereInInsert Then
                    For x = 1 To ParametriWhere.Count
                        ' Where keys are appended so the new row also gets the key columns.
                        Parametri.Add(ParametriWhere.Key(x), ParametriWhere.Type(ParametriWhere.Key(x)), ParametriWhere.Value(ParametriWhere.Key(x)))
                    Next
                End If
                InsertInDB(TableName, Parametri, IIf(DSNToBind <> "", DSNToBind, DSNToUse))

            End If

            Ris.Dispose()
            Ris = Nothing
            ' UpdateInDB reports most failures as 0 rather than throwing, so its result is returned.
            ' The result of InsertInDB is not examined: it is the new identity, and its 0 also
            ' stands for a table without an identity column.
            Return Esito ''1 when the update or the insert is executed correctly
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' -----------------------------------------------------------------------------------------------------------------------------
    ' Funzione che permette di fare un update in una tabella passati i parametri
    ' Input: Tabella --> Nome della tabella
    '        ParametriSet --> Lista di parametri da aggiornare avendo l'accortezza di mettere l'oggetto Dbparameter.Type uguale al Type di Default della tabella. 
    '        ParametriWhere --> Lista di parametri per la clausola WHERE
    ' Output: 1 --> Ok, Else Errore 
    '
    ' -----------------------------------------------------------------------------------------------------------------------------

    Public Shared Function UpdateInDB(ByVal TableName As String, ByVal ParametriSet As Util.Dbparameter, ByVal ParametriWhere As Util.Dbparameter, Optional ByVal DSNToBind As String = "") As Long

        Dim CN As New SqlConnection
        Dim cmd As New SqlCommand

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)

        ' --------- Creazione SQL per l'aggiornamento --------

        Dim sql As String = "UPDATE " & TableName & " SET "

        For x = 1 To ParametriSet.Count
            sql = sql & Mid(ParametriSet.Key(x).ToString, 2) & "=" & ParametriSet.Key(x).ToString
            If x = ParametriSet.Count Then sql = sql & " " Else sql = sql & ","
        Next
        sql = sql & "WHERE "
        For x = 1 To ParametriWhere.Count
            ' The "w" suffix gives a column used in both SET and WHERE two separate parameters.
            ' For example, key "@Id" in both lists gives "SET Id=@Id WHERE Id=@Idw".
            sql = sql & Mid(ParametriWhere.Key(x).ToString, 2) & "=" & ParametriWhere.Key(x).ToString & "w"
            If x = ParametriWhere.Count Then sql = sql & " " Else sql = sql & " And "
        Next
        ' --------- creo il SqlCommand per inserire nel database usando i parametri passati --------
        For x = 1 To ParametriSet.Count
            ' The Type text is passed only as a provisional value, which .Value then overwrites.
            ' Here the SQL type is therefore inferred from the value, unlike the Add(name, Type)
            ' calls elsewhere.
            cmd.Parameters.AddWithValue(ParametriSet.Key(x).ToString, ParametriSet.Type(ParametriSet.Key(x).ToString).ToString).Value = ParametriSet.Value(ParametriSet.Key(x).ToString)
        Next
        For x = 1 To ParametriWhere.Count
            cmd.Parameters.AddWithValue(ParametriWhere.Key(x).ToString & "w", ParametriWhere.Type(ParametriWhere.Key(x).ToString).ToString).Value = ParametriWhere.Value(ParametriWhere.Key(x).ToString)

        Next

        Try
            CN.Open()
            cmd.CommandText = sql
            cmd.Connection = CN
            cmd.ExecuteNonQuery()
            CN.Close()
            Return 1
        Catch ex As Exception
            CN.Close()
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' FieldWhere and ValueWhere are placed into the statement text as given, with no quoting, so a
    ''' text value must carry its own quotes.
    ''' </summary>
    Public Shared Function UpdateInDB(ByVal TableName As String, ByVal Parametri As Util.Dbparameter, ByVal FieldWhere As String, ByVal ValueWhere As String, Optional ByVal DSNToBind As String = "") As Long


        Dim CN As New SqlConnection
        Dim cmd As New SqlCommand

        CN.ConnectionString = IIf(DSNToBind <> "", DSNToBind, DSNToUse)

        ' --------- Creazione SQL per l'aggiornamento --------

        Dim sql As String = "UPDATE " & TableName & " SET "

        For x = 1 To Parametri.Count
            sql = sql & Mid(Parametri.Key(x).ToString, 2) & "=" & Parametri.Key(x).ToString
            If x = Parametri.Count Then sql = sql & " " Else sql = sql & ","
        Next

        'Where
        sql = sql & "WHERE " & FieldWhere & "=" & ValueWhere

        ' --------- creo il SqlCommand per inserire nel database usando i parametri passati --------
        For x = 1 To Parametri.Count
            cmd.Parameters.Add(Parametri.Key(x).ToString, Parametri.Type(Parametri.Key(x).ToString)).Value = Parametri.Value(Parametri.Key(x).ToString)
        Next

        Try
            CN.Open()
            cmd.CommandText = sql
            cmd.Connection = CN
            cmd.ExecuteNonQuery()
            CN.Close()
            Return 1
        Catch ex As Exception
            CN.Close()
            Return 0
        End Try


    End Function


End Class

''' <summary>
''' Holds Dbparameter, so that Util.Dbparameter names it as it did in the program's utility.vb.
''' </summary>
Public Class Util
#Region "Classe Dbparameter"

    ''' <summary>
    ''' Each entry is an ArrayList of key, SqlDbType and value, stored in a VB Collection under its
    ''' key. Collection keys ignore case, and adding a key already present throws ArgumentException.
    ''' </summary>
    Public Class Dbparameter

        Private Parametri As Collection = New Collection
        Private ChiaveTipoValore As ArrayList

        Public Sub Add(ByVal key As String, ByVal SqlType As SqlDbType, ByVal value As Object)
            ChiaveTipoValore = New ArrayList
            ChiaveTipoValore.Add(key)
            ChiaveTipoValore.Add(SqlType)
            ChiaveTipoValore.Add(value)
            Parametri.Add(ChiaveTipoValore, key)
            ChiaveTipoValore = Nothing
        End Sub

        ''' <summary>
        ''' The type's name is parsed as a DbType member name, so Int32 gives DbType.Int32 and then
        ''' SqlDbType.Int. Byte[] has no such member and is mapped to Binary by hand.
        ''' </summary>
        Private Function GetDBType(ByVal theType As System.Type) As SqlDbType
            Dim param As New SqlClient.SqlParameter()
            Dim tc As System.ComponentModel.TypeConverter
            tc = System.ComponentModel.TypeDescriptor.GetConverter(param.DbType)
            If tc.CanConvertFrom(theType) Then
                param.DbType = tc.ConvertFrom(theType.Name)
            Else
                Try
                    If theType.Name = "Byte[]" Then
                        param.DbType = DbType.Binary
                    Else
                        param.DbType = tc.ConvertFrom(theType.Name)
                    End If
                Catch ex As Exception
                    'Do Nothing // The default Type (nvarchar) will be used
                End Try
            End If
            Return param.SqlDbType
        End Function

        ''' <summary>
        ''' SqlType must be a System.Type here; the SqlDbType is derived from it.
        ''' </summary>
        Public Sub Add(ByVal key As String, ByVal SqlType As Object, ByVal value As Object)
            ChiaveTipoValore = New ArrayList
            ChiaveTipoValore.Add(key)
            ChiaveTipoValore.Add(GetDBType(SqlType))
            ChiaveTipoValore.Add(value)
            Parametri.Add(ChiaveTipoValore, key)
            ChiaveTipoValore = Nothing
        End Sub

        Public Sub Clear()
            Parametri.Clear()
        End Sub

        Public Sub Remove(ByVal key As String)
            Parametri.Remove(key)
        End Sub

        ''' <summary>
        ''' A missing key returns Nothing, which as an SqlDbType is 0, SqlDbType.BigInt, rather than
        ''' an error.
        ''' </summary>
        Public Function Type(ByVal key As String) As SqlDbType
            Try
                ChiaveTipoValore = Parametri(key)
                Return ChiaveTipoValore(1)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Function Value(ByVal key As String) As Object
            Try
                ChiaveTipoValore = Parametri(key)
                Return ChiaveTipoValore(2)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' An integer Index is 1-based, as in any VB Collection; a string is looked up as a key.
        ''' </summary>
        Public Function Key(ByVal Index As Object) As Object
            Try
                ChiaveTipoValore = Parametri(Index)
                Return ChiaveTipoValore(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Function Count() As Integer
            Try
                Return Parametri.Count
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Function Item(ByVal index As Integer) As Dbparameter
            Try
                Return Parametri.Item(index)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Function Item(ByVal Key As String) As Dbparameter
            Try
                Return Parametri.Item(Key)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class
#End Region
End Class
