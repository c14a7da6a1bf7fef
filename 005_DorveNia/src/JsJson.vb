' Defines the JSON data for a board: login outcome codes, a wrapper pairing a configuration with a
' price table, and the price table itself. TabellaPrezzi keeps a list of bands with four prices
' each. Every filling path writes one ceiling, 65500 divided by 10 to the NDecimali power and
' formatted with DecimalFormat. FillToMax and CreateDataset pad to JsEnum.LineePrezzi.MaxFasce
' bands and cap prices at that ceiling.
Imports Newtonsoft.Json
Imports UtilityJson
Imports BoardData
Public Class StatusCodes
    ''' <summary>
    ''' Codes start at 1, so a value of 0 matches no member.
    ''' </summary>
    Enum LoggedUser
        AccessoConsentito = 1
        Non_ancora_verificato = 2
        Utente_sospeso = 3
        Utente_inesistente = 4
    End Enum
End Class
Public Class SVJsConfiguration
    Public Property Configurazione() As JsUsbConfigurazione
    Public Property ListaPrezzi() As TabellaPrezzi
End Class

Public Class TabellaPrezzi
    ''' <summary>
    ''' NDecimali sets both the price ceiling and DecimalFormat. The numeric constructors or
    ''' deserialization can replace the defaults of 1 and 2.
    ''' </summary>
    Public Property NFasce As Integer = 1
    Public Property NDecimali As Integer = 2
    Public Property Gruppo3Enabled As Boolean = False
    Public Property Gruppo4Enabled As Boolean = False
    Public Property ListaPrezzi As List(Of PrezziXTabellePrezzi) = Nothing
    ''' <summary>
    ''' Matches what setDecimalFormat builds for NDecimali = 2, and is rebuilt only when
    ''' setDecimalFormat runs.
    ''' </summary>
    Private DecimalFormat As String = "##.00#"
    ''' <summary>
    ''' Builds "##." plus one "0" per decimal and a trailing "#". NDecimali = 3 gives "##.000#", so
    ''' the ceiling 65.5 prints as "65.500".
    ''' </summary>
    Public Sub setDecimalFormat()
        DecimalFormat = "##."
        For i As Integer = 1 To NDecimali Step 1
            DecimalFormat += "0"
        Next
        DecimalFormat += "#"
    End Sub
    ''' <summary>
    ''' The format is built first because CreaFasceBase formats with it.
    ''' </summary>
    Public Sub New(NumeroFasce As Integer, NumeroDecimali As Integer)
        NFasce = NumeroFasce
        NDecimali = NumeroDecimali
        Me.ListaPrezzi = New List(Of PrezziXTabellePrezzi)
        setDecimalFormat()
        CreaFasceBase()
    End Sub
    ''' <summary>
    ''' Used by Json.NET. Only the list passes through here, so DecimalFormat is not rebuilt for the
    ''' deserialized NDecimali.
    ''' </summary>
    <JsonConstructor()>
    Public Sub New(Prezzi As List(Of PrezziXTabellePrezzi))
        Me.ListaPrezzi = Prezzi
    End Sub
    Public Sub New(NumeroFasce As Integer, NumeroDecimali As Integer, AbilitaGruppo3 As Boolean, AbilitaGruppo4 As Boolean)
        NFasce = NumeroFasce
        Gruppo3Enabled = AbilitaGruppo3
        Gruppo4Enabled = AbilitaGruppo4
        NDecimali = NumeroDecimali
        Me.ListaPrezzi = New List(Of PrezziXTabellePrezzi)
        setDecimalFormat()
        CreaFasceBase()
    End Sub
    ''' <summary>
    ''' Keeps the caller's list object itself, with no padding or capping, so changes through either
    ''' reference are seen by both.
    ''' </summary>
    Public Sub New(NumeroFasce As Integer, NumeroDecimali As Integer, AbilitaGruppo3 As Boolean, AbilitaGruppo4 As Boolean, Prezzi As List(Of PrezziXTabellePrezzi))
        NFasce = NumeroFasce
        Gruppo3Enabled = AbilitaGruppo3
        Gruppo4Enabled = AbilitaGruppo4
        NDecimali = NumeroDecimali
        setDecimalFormat()
        Me.ListaPrezzi = Prezzi
    End Sub
    ''' <summary>
    ''' Appends ceiling bands numbered Count+1 up to MaxFasce, which assumes the existing bands are
    ''' numbered 1..Count. If Count is already MaxFasce or more, nothing is added.
    ''' </summary>
    Public Sub FillToMax()
        Dim tmp As PrezziXTabellePrezzi
        For i As Integer = ListaPrezzi.Count + 1 To JsEnum.LineePrezzi.MaxFasce Step 1
            tmp = New PrezziXTabellePrezzi
            tmp.Fascia = i
            tmp.PrezzoContanti = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoCashless = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoGruppo3 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoGruppo4 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            Me.ListaPrezzi.Add(tmp)
        Next

        ' Caps old and new bands alike. With NDecimali = 2 the ceiling is 655, so a price of 700
        ' becomes "655.00".
        For Each pr In ListaPrezzi
            If pr.PrezzoCashless > 65500 / 10 ^ NDecimali Then
                pr.PrezzoCashless = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            End If
            If pr.PrezzoContanti > 65500 / 10 ^ NDecimali Then
                pr.PrezzoContanti = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            End If
            If pr.PrezzoGruppo3 > 65500 / 10 ^ NDecimali Then
                pr.PrezzoGruppo3 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            End If
            If pr.PrezzoGruppo4 > 65500 / 10 ^ NDecimali Then
                pr.PrezzoGruppo4 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does not clear the list first, so it is only called on a freshly created empty list.
    ''' </summary>
    Private Sub CreaFasceBase()
        Dim tmp As PrezziXTabellePrezzi
        For i As Integer = 1 To JsEnum.LineePrezzi.MaxFasce Step 1
            tmp = New PrezziXTabellePrezzi
            tmp.Fascia = i
            tmp.PrezzoContanti = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoCashless = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoGruppo3 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            tmp.PrezzoGruppo4 = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
            ListaPrezzi.Add(tmp)
        Next
    End Sub
    ''' <summary>
    ''' The parameter hides the NFasce property. The constructor's ceiling bands are cleared, then
    ''' this table's first NFasce entries are added. A count above ListaPrezzi.Count makes the
    ''' indexer throw.
    ''' </summary>
    Public Function PrelevaPrimeFasce(NFasce As Integer) As TabellaPrezzi
        Dim newTP As New TabellaPrezzi(NFasce, NDecimali, Gruppo3Enabled, Gruppo4Enabled)
        newTP.ListaPrezzi.Clear()
        For i As Integer = 0 To NFasce - 1 Step 1
            newTP.ListaPrezzi.Add(ListaPrezzi(i))
        Next
        Return newTP
    End Function
    ''' <summary>
    ''' The column order set here is the order that row(0) to row(4) below rely on.
    ''' </summary>
    Public Function CreateDataset() As DataSet
        Dim myDataSet As New DataSet()
        Dim prices As New DataTable()
        Dim myDataColumn As DataColumn
        Dim row As DataRow

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.Int32")
        myDataColumn.ColumnName = "Fascia"
        prices.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.Decimal")
        myDataColumn.ColumnName = "PrezzoContanti"
        prices.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.Decimal")
        myDataColumn.ColumnName = "PrezzoCashless"
        prices.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.Decimal")
        myDataColumn.ColumnName = "PrezzoGruppo3"
        prices.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.Decimal")
        myDataColumn.ColumnName = "PrezzoGruppo4"
        prices.Columns.Add(myDataColumn)

        If ListaPrezzi.Count > 0 Then

            For Each pr In ListaPrezzi
                row = prices.NewRow
                row(0) = pr.Fascia
                ' Stored values are converted to the column's Decimal type, so each row holds a
                ' number rather than the formatted text.
                If pr.PrezzoContanti > 65500 / 10 ^ NDecimali Then
                    row(1) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                Else
                    row(1) = pr.PrezzoContanti.ToString(DecimalFormat)
                End If
                If pr.PrezzoCashless > 65500 / 10 ^ NDecimali Then
                    row(2) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                Else
                    row(2) = pr.PrezzoCashless.ToString(DecimalFormat)
                End If
                If pr.PrezzoGruppo3 > 65500 / 10 ^ NDecimali Then
                    row(3) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                Else
                    row(3) = pr.PrezzoGruppo3.ToString(DecimalFormat)
                End If
                If pr.PrezzoGruppo4 > 65500 / 10 ^ NDecimali Then
                    row(4) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                Else
                    row(4) = pr.PrezzoGruppo4.ToString(DecimalFormat)
                End If
                prices.Rows.Add(row)
            Next

            ' Pads only the table, not ListaPrezzi, so the DataSet shows at least MaxFasce bands.
            If ListaPrezzi.Count < JsEnum.LineePrezzi.MaxFasce Then
                For i As Integer = ListaPrezzi.Count + 1 To JsEnum.LineePrezzi.MaxFasce Step 1
                    row = prices.NewRow
                    row(0) = i
                    row(1) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                    row(2) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                    row(3) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                    row(4) = (65500 / 10 ^ NDecimali).ToString(DecimalFormat)
                    prices.Rows.Add(row)
                Next
            End If
            myDataSet.Tables.Add(prices)
        Else
            ' Unlike the branch above, this replaces ListaPrezzi with MaxFasce ceiling bands, so
            ' the call changes the object's state.
            ListaPrezzi = New List(Of PrezziXTabellePrezzi)
            For i As Integer = 1 To JsEnum.LineePrezzi.MaxFasce Step 1
                row = prices.NewRow
                Dim pr As New PrezziXTabellePrezzi
                row(0) = i
                row(1) = (65500 / (10 ^ NDecimali)).ToString(DecimalFormat)
                row(2) = (65500 / (10 ^ NDecimali)).ToString(DecimalFormat)
                row(3) = (65500 / (10 ^ NDecimali)).ToString(DecimalFormat)
                row(4) = (65500 / (10 ^ NDecimali)).ToString(DecimalFormat)

                pr.Fascia = row(0)
                pr.PrezzoContanti = row(1)
                pr.PrezzoCashless = row(2)
                pr.PrezzoGruppo3 = row(3)
                pr.PrezzoGruppo4 = row(4)
                ListaPrezzi.Add(pr)

                prices.Rows.Add(row)
            Next
            myDataSet.Tables.Add(prices)
        End If
        Return myDataSet
    End Function
End Class
