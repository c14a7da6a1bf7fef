''' <summary>
''' Dialog for editing a table of price bands, where each row holds a cash price, a cashless price
''' and two optional group prices. The constructor takes the table from the caller. When none is
''' given, it reads the band count and the decimals from the parent Js form. Load then builds the
''' table, or pads it to MaxFasce bands, and binds the grid to a DataView of its dataset, so every
''' row exists and only the first numeroFasce are shown. Edits are checked key by key through the
''' grid's editing control, saved on CellLeave and again from the grid rows on OK, which hands the
''' table to the parent.
''' </summary>
Public Class fascejs
    Dim padre As Control
    Dim numeroFasce As Integer
    Dim NDecimali As Integer
    ''' <summary>
    ''' Used both for the control texts through utility.SetUiCulture and for the column headers in
    ''' SetUiGrid.
    ''' </summary>
    Dim cult As Resources.ResourceManager

    ''' <summary>
    ''' Reassigned to the grid's active editor in EditingControlShowing; because it is WithEvents,
    ''' the KeyPress and KeyUp handlers follow each new assignment.
    ''' </summary>
    Private WithEvents txtNumeric As New DataGridViewTextBoxEditingControl
    Dim tPrezzi As TabellaPrezzi = Nothing
    ''' <summary>
    ''' Rebuilt by setDecimalFormat from NDecimali; in a .NET format string "." stands for the
    ''' current culture's decimal separator.
    ''' </summary>
    Dim DecimalFormat As String = "##.00#"

    ''' <summary>
    ''' Set by CellEnter and read by AppIdle on the next idle pass, to steer focus away from the
    ''' read-only column 0.
    ''' </summary>
    Public CurrentRow As Integer = 0
    Public CurrentColumn As Integer = 0
    Public PreviousColumn As Integer = 0


    ''' <summary>
    ''' Gives NDecimali required decimals plus one optional digit. For example, NDecimali = 2 gives
    ''' "##.00#" and 0 gives "##.#", so it must run after NDecimali is set.
    ''' </summary>
    Private Sub setDecimalFormat()
        DecimalFormat = "##."
        For i As Integer = 1 To NDecimali
            DecimalFormat &= "0"
        Next
        DecimalFormat &= "#"
    End Sub

    Public Sub New(caller As Control, Prezzi As TabellaPrezzi, c As Resources.ResourceManager)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        padre = caller
        tPrezzi = Prezzi
        If Not IsNothing(Prezzi) Then
            numeroFasce = Prezzi.NFasce
            txtNFasce.Text = numeroFasce
            NDecimali = Prezzi.NDecimali
            chkEnableGruppo3.Checked = Prezzi.Gruppo3Enabled
            chkEnableGruppo4.Checked = Prezzi.Gruppo4Enabled
        Else
            ' Without a table the caller must be a Js form; its text boxes are converted
            ' implicitly to Integer, so non-numeric text there throws.
            numeroFasce = CType(padre, Js).txtNFasce.Text
            txtNFasce.Text = numeroFasce
            NDecimali = CType(padre, Js).txtJsNDecimali.Text
        End If
        cult = c
        ' Kept after both branches so the format uses whichever NDecimali was loaded.
        setDecimalFormat()
    End Sub

    Private Sub fascejs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsNothing(tPrezzi) Then
            ' A new table gets MaxFasce bands, so the grid always has MaxFasce rows and a change
            ' of band count only hides or shows rows.
            tPrezzi = New TabellaPrezzi(JsEnum.LineePrezzi.MaxFasce, NDecimali)
        Else
            tPrezzi.FillToMax()
        End If

        grdJsFascePrezzi.DataSource = New DataView(tPrezzi.CreateDataset().Tables(0))
        ' Runs after binding because the columns indexed there exist only once DataSource is set.
        SetUiGrid()
    End Sub

    Private Sub SetUiGrid()
        utility.SetUiCulture(Me, cult)

        txtNFasce.Text = numeroFasce

        grdJsFascePrezzi.Columns(0).HeaderText = "N."
        grdJsFascePrezzi.Columns(0).ReadOnly = True
        grdJsFascePrezzi.Columns(1).HeaderText = cult.GetString("Contanti")
        grdJsFascePrezzi.Columns(2).HeaderText = cult.GetString("Cashless")
        grdJsFascePrezzi.Columns(3).HeaderText = cult.GetString("Gruppo3")
        grdJsFascePrezzi.Columns(4).HeaderText = cult.GetString("Gruppo4")

        grdJsFascePrezzi.Columns(0).Width = 40
        grdJsFascePrezzi.Columns(1).Width = 80
        grdJsFascePrezzi.Columns(2).Width = 80
        grdJsFascePrezzi.Columns(3).Width = 80
        grdJsFascePrezzi.Columns(4).Width = 80

        grdJsFascePrezzi.Columns(3).Visible = chkEnableGruppo3.Checked
        grdJsFascePrezzi.Columns(4).Visible = chkEnableGruppo4.Checked

        grdJsFascePrezzi.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        grdJsFascePrezzi.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        grdJsFascePrezzi.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        grdJsFascePrezzi.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        grdJsFascePrezzi.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable


        'nascondo quelle sforanti
        For r As Integer = numeroFasce To JsEnum.LineePrezzi.MaxFasce - 1
            ' Rows from numeroFasce onwards are hidden; for example, 3 bands leave only rows 0 to
            ' 2 visible.
            grdJsFascePrezzi.Rows(r).Visible = False
        Next

    End Sub

    Private Sub txtNumeric_KeyPress(sender As System.Object, e As  _
      System.Windows.Forms.KeyPressEventArgs) Handles txtNumeric.KeyPress
        ' Backspace always passes, and any other key is swallowed unless it is a digit, "." or
        ' ",". A "." is then turned into ",", so the editor text uses only commas.
        If e.KeyChar <> Microsoft.VisualBasic.vbBack Then
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or CStr(e.KeyChar) = "." Or CStr(e.KeyChar) = ",")
        End If

        If CStr(e.KeyChar) = "." Then
            e.KeyChar = ","
        End If
    End Sub

    Private Sub grdJsFascePrezzi_EditingControlShowing(sender As System.Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdJsFascePrezzi.EditingControlShowing
        ' Rebinding here attaches the key handlers to the editor of the cell now being edited.
        txtNumeric = grdJsFascePrezzi.EditingControl
    End Sub

    Private Sub txtNumeric_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumeric.KeyUp
        ' The cap shrinks with the decimals: NDecimali = 2 gives 65500 / 100 = 655, which is
        ' written back formatted through DecimalFormat.
        Dim maxValue As Decimal = New Decimal(65500 / (10 ^ NDecimali))
        ' A lone comma or a second comma cannot be parsed by CDec, so the text falls back to "0"
        ' before the range check.
        If txtNumeric.Text = "," Or txtNumeric.Text.Split(","c).Length > 2 Then
            txtNumeric.Text = "0"
            txtNumeric.SelectAll()
        End If
        ' Empty text also becomes "0", and the sub exits before CDec sees it.
        If txtNumeric.Text.Length = 0 Then
            txtNumeric.Text = "0"
            txtNumeric.SelectAll()
            Exit Sub
        End If

        If CDec(txtNumeric.Text) > maxValue Then
            txtNumeric.Text = maxValue.ToString(DecimalFormat)
            txtNumeric.SelectAll()
        End If
    End Sub

    Private Sub chkEnableGruppo3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEnableGruppo3.CheckedChanged
        If grdJsFascePrezzi.ColumnCount >= 3 Then grdJsFascePrezzi.Columns(3).Visible = chkEnableGruppo3.Checked
    End Sub

    Private Sub chkEnableGruppo4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEnableGruppo4.CheckedChanged
        If grdJsFascePrezzi.ColumnCount >= 4 Then grdJsFascePrezzi.Columns(4).Visible = chkEnableGruppo4.Checked
    End Sub

    Private Sub txtNFasce_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNFasce.KeyPress
        If e.KeyChar <> Microsoft.VisualBasic.vbBack Then
            ' Only digits and backspace reach the band count box.
            e.Handled = Not Char.IsDigit(e.KeyChar)
        End If

    End Sub

    Private Sub txtNFasce_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNFasce.KeyUp

        ' Moves the current cell to row 0, which stays visible for any count, because the grid
        ' refuses to hide the row that holds the current cell.
        grdJsFascePrezzi.CurrentCell = grdJsFascePrezzi.Rows(0).Cells(0)
        ' Val gives 0 for empty text, which the next step turns into 1; a count over MaxFasce is
        ' cut to MaxFasce.
        Dim nfasce As Integer = Val(txtNFasce.Text)
        If nfasce = 0 Then
            txtNFasce.Text = "1"
            nfasce = 1
            txtNFasce.SelectAll()
        End If
        If nfasce > JsEnum.LineePrezzi.MaxFasce Then
            txtNFasce.Text = JsEnum.LineePrezzi.MaxFasce.ToString()
            nfasce = JsEnum.LineePrezzi.MaxFasce
            txtNFasce.SelectAll()
        End If

        For r As Integer = 0 To JsEnum.LineePrezzi.MaxFasce - 1
            grdJsFascePrezzi.Rows(r).Visible = r < nfasce
        Next
    End Sub

    Private Sub grdJsFascePrezzi_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles grdJsFascePrezzi.CellLeave
        If e.ColumnIndex > 0 Then
            If Not IsNothing(CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl)) Then
                ' The edited text is parsed with the current culture and rewritten with
                ' DecimalFormat, so the stored value has the configured decimals. Column 1 goes to
                ' the cash price, column 2 to the cashless price, and columns 3 and 4 to the group
                ' prices of the band at the same row index.
                CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl).Text = CDec(grdJsFascePrezzi(e.ColumnIndex, e.RowIndex).EditedFormattedValue).ToString(DecimalFormat)
                Select Case e.ColumnIndex
                    Case 1
                        tPrezzi.ListaPrezzi(e.RowIndex).PrezzoContanti = CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl).Text
                    Case 2
                        tPrezzi.ListaPrezzi(e.RowIndex).PrezzoCashless = CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl).Text
                    Case 3
                        tPrezzi.ListaPrezzi(e.RowIndex).PrezzoGruppo3 = CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl).Text
                    Case 4
                        tPrezzi.ListaPrezzi(e.RowIndex).PrezzoGruppo4 = CType(grdJsFascePrezzi.EditingControl, DataGridViewTextBoxEditingControl).Text
                End Select
            End If

        End If
    End Sub

    Private Sub cmbAnnulla_Click(sender As Object, e As EventArgs) Handles cmbAnnulla.Click
        Me.Close()
    End Sub

    Private Function GetMaxColumnIndexVisible() As Integer
        ' Scans from the right and returns the first visible index; for example, it returns 2 when
        ' both group columns are hidden. It falls back to 1 if no column is visible.
        Dim MaxColumnVisible = 1

        For i As Integer = grdJsFascePrezzi.ColumnCount - 1 To 0 Step -1
            If grdJsFascePrezzi.Columns(i).Visible Then
                MaxColumnVisible = i
                Exit For
            End If
        Next
        Return MaxColumnVisible
    End Function

    ''' <summary>
    ''' Removes itself so it runs once per CellEnter, after the grid has finished moving to the new
    ''' cell.
    ''' </summary>
    Private Sub AppIdle(sender As System.Object, e As System.EventArgs)
        'This will handle the end edit
        RemoveHandler System.Windows.Forms.Application.Idle, _
   New System.EventHandler(AddressOf AppIdle)

        ' Landing on column 0 moves on. When it comes from column 1 on a row after the first, as
        ' when moving backwards, focus goes to the last visible column of the row above. Otherwise
        ' it goes to column 1 of the same row.
        If CurrentColumn = 0 Then
            Try
                If PreviousColumn = 1 And CurrentRow > 0 Then
                    grdJsFascePrezzi.CurrentCell = grdJsFascePrezzi(GetMaxColumnIndexVisible(), CurrentRow - 1)
                Else
                    grdJsFascePrezzi.CurrentCell = grdJsFascePrezzi(1, CurrentRow)
                End If

                CurrentRow = 0
            Catch ex As Exception


            End Try

        End If
        ' Remembered so that the next idle pass can tell a backward move out of column 1.
        PreviousColumn = CurrentColumn
    End Sub

    Private Sub grdJsFascePrezzi_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdJsFascePrezzi.CellEnter
        CurrentRow = e.RowIndex
        CurrentColumn = e.ColumnIndex
        ' The redirect is deferred to the idle event because the grid does not accept a
        ' CurrentCell change from inside CellEnter.
        AddHandler System.Windows.Forms.Application.Idle, _
          New System.EventHandler(AddressOf AppIdle)

    End Sub

    Private Sub cmbOK_Click(sender As Object, e As EventArgs) Handles cmbOK.Click
        ' Under Mono a cell edit ends before CellLeave (no EditingControl there), so the prices
        ' are taken from the grid's rows here.
        Dim righe As DataView = grdJsFascePrezzi.DataSource
        ' Every row, hidden ones included, is copied into the band with the same index; row r maps
        ' to band r because no column can be sorted.
        For r As Integer = 0 To righe.Count - 1
            tPrezzi.ListaPrezzi(r).PrezzoContanti = righe(r)(1)
            tPrezzi.ListaPrezzi(r).PrezzoCashless = righe(r)(2)
            tPrezzi.ListaPrezzi(r).PrezzoGruppo3 = righe(r)(3)
            tPrezzi.ListaPrezzi(r).PrezzoGruppo4 = righe(r)(4)
        Next
        ' The parent receives this same table object, then the band count and group flags from the
        ' dialog's controls.
        CType(padre, Js).ListaPrezzi = tPrezzi
        CType(padre, Js).ListaPrezzi.NFasce = Val(txtNFasce.Text)
        CType(padre, Js).ListaPrezzi.Gruppo3Enabled = chkEnableGruppo3.Checked
        CType(padre, Js).ListaPrezzi.Gruppo4Enabled = chkEnableGruppo4.Checked
        CType(padre, Js).txtNFasce.Text = txtNFasce.Text

        Me.Close()
    End Sub
End Class
