' Holds WinForms helpers for control captions and combo boxes. UIUtility walks a control tree and
' sets captions from a ResourceManager, using each control's Name as the resource key. Util fills
' a ComboBox with SVListViewItem entries from the first table of a DataSet, taking the value from
' column 0 and the text from column 1. It can add a header row first, then picks a default
' selection through TrovaIndiceCombo. One CaricaCombo overload runs an SQL query through DBUtil,
' and the other takes a ready DataSet.
#Region "Classe UIUtility"
Public Class UIUtility


    ''' <summary>
    ''' Walks the tree depth-first, parent before children. Both branches localize the control
    ''' itself, so every control in the tree gets a lookup.
    ''' </summary>
    Public Sub CaricaLingueUI(ByRef c As Control, ByVal cult As System.Resources.ResourceManager)

        If c.Controls.Count > 0 Then
            CaricaLinguaControllo(c, cult)
            For Each _c As Control In c.Controls
                CaricaLingueUI(_c, cult)
            Next
        Else
            CaricaLinguaControllo(c, cult)
        End If
    End Sub

    ''' <summary>
    ''' The resource key is the control's Name. Only the five listed types are touched. A key
    ''' missing from the resources leaves the caption as it is.
    ''' </summary>
    Private Sub CaricaLinguaControllo(ByRef c As Control, ByVal cult As System.Resources.ResourceManager)
        Dim testo As String = cult.GetString(c.Name)
        If IsNothing(testo) Then Exit Sub
        If TypeOf (c) Is Label Then
            CType(c, Label).Text = testo
        ElseIf TypeOf (c) Is GroupBox Then
            CType(c, GroupBox).Text = testo
        ElseIf TypeOf (c) Is Button Then
            CType(c, Button).Text = testo
        ElseIf TypeOf (c) Is CheckBox Then
            CType(c, CheckBox).Text = testo
        ElseIf TypeOf (c) Is RadioButton Then
            CType(c, RadioButton).Text = testo
        End If

    End Sub

    ''' <summary>
    ''' Profile code of the clone card (Clone.vb).
    ''' </summary>
    Public Enum ProfilazioneMessaggi
        Clone = 8
    End Enum

End Class
#End Region

Public Class Util
    Public Shared Sub CaricaCombo(ByVal Combo As ComboBox, ByVal StrSql As String, Optional ByVal ID_Default As String = "0", Optional ByVal ConRigaIniziale As Boolean = False, Optional ByVal TestoRigaIniziale As String = "-- Selezionare --", Optional ByVal MostraValoriMaiuscoli As Boolean = False, Optional ByVal DSN As String = "")
        Dim dts As New DataSet, index As Integer
        Combo.BeginUpdate()

        ' An empty DSN falls back to DBUtil.DSNToUse.
        dts = DBUtil.GetDTS(StrSql, IIf(DSN = "", DBUtil.DSNToUse, DSN))
        ' righe is the last row index, so an empty table gives -1 and the fill loop adds nothing.
        Dim righe As Integer = dts.Tables(0).Rows.Count - 1
        'preparo la combo
        Dim objVoce As New SVListViewItem
        Combo.Items.Clear()
        If ConRigaIniziale Then
            objVoce = New SVListViewItem
            objVoce.Text = IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale)
            ' The header row carries value 0, so a header selection reads as 0 rather than as a
            ' real row key.
            objVoce.value = 0
            Combo.Items.Add(objVoce)
            objVoce = Nothing
        End If

        For index = 0 To righe
            objVoce = New SVListViewItem
            objVoce.Text = IIf(MostraValoriMaiuscoli, UCase(Trim(dts.Tables(0).Rows(index).Item(1).ToString)), Trim(dts.Tables(0).Rows(index).Item(1).ToString))
            ' Values are trimmed strings; a row whose column 0 is " +39 " gives the value "+39".
            objVoce.value = Trim(dts.Tables(0).Rows(index).Item(0).ToString)
            Combo.Items.Add(objVoce)

            objVoce = Nothing
        Next

        ' "0" means no specific default. With a header row, the header is found by its text.
        ' Without one, the string "0" becomes index 0, the first data row, and it is set only if
        ' rows exist. Any other default is looked up by value, and a miss gives -1, which leaves
        ' nothing selected.
        If ID_Default = "0" Then
            If ConRigaIniziale Then
                Combo.SelectedIndex = TrovaIndiceCombo(Combo, IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale), True)
            Else
                If dts.Tables(0).Rows.Count > 0 Then
                    Combo.SelectedIndex = ID_Default
                End If
            End If
        Else
            Combo.SelectedIndex = Util.TrovaIndiceCombo(Combo, ID_Default)
        End If
        ' DisplayMember and ValueMember are set after the items are added, inside the
        ' BeginUpdate/EndUpdate pair.
        Combo.DisplayMember = "Text"
        Combo.ValueMember = "Value"
        Combo.EndUpdate()
        dts = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same fill and default-selection rules as the SQL overload, but reads the caller's
    ''' DataSet and performs no database access.
    ''' </summary>
    Public Shared Sub CaricaCombo(ByVal Combo As ComboBox, ByVal dts As DataSet, Optional ByVal ID_Default As String = "0", Optional ByVal ConRigaIniziale As Boolean = False, Optional ByVal TestoRigaIniziale As String = "-- Selezionare --", Optional ByVal MostraValoriMaiuscoli As Boolean = False)
        Dim index As Integer
        Combo.BeginUpdate()

        Dim righe As Integer = dts.Tables(0).Rows.Count - 1
        'preparo la combo
        Dim objVoce As New SVListViewItem
        Combo.Items.Clear()
        If ConRigaIniziale Then
            objVoce = New SVListViewItem
            objVoce.Text = IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale)
            objVoce.value = 0
            Combo.Items.Add(objVoce)
            objVoce = Nothing
        End If

        For index = 0 To righe
            objVoce = New SVListViewItem
            objVoce.Text = IIf(MostraValoriMaiuscoli, UCase(Trim(dts.Tables(0).Rows(index).Item(1).ToString)), Trim(dts.Tables(0).Rows(index).Item(1).ToString))
            objVoce.value = Trim(dts.Tables(0).Rows(index).Item(0).ToString)
            Combo.Items.Add(objVoce)

            objVoce = Nothing
        Next

        If ID_Default = "0" Then
            If ConRigaIniziale Then
                Combo.SelectedIndex = TrovaIndiceCombo(Combo, IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale), True)
            Else
                If dts.Tables(0).Rows.Count > 0 Then
                    Combo.SelectedIndex = ID_Default
                End If
            End If
        Else
            Combo.SelectedIndex = Util.TrovaIndiceCombo(Combo, ID_Default)
        End If
        Combo.DisplayMember = "Text"
        Combo.ValueMember = "Value"
        Combo.EndUpdate()

    End Sub

    ''' <summary>
    ''' Returns the index of the first item that matches, or -1 if none does. The comparison uses
    ''' UCase on both sides, so it ignores case. Every item must be an SVListViewItem, because the
    ''' loop variable is typed that way and any other item fails the cast.
    ''' </summary>
    Public Shared Function TrovaIndiceCombo(ByVal Combo As ComboBox, ByVal Value As String, Optional ByVal FindInText As Boolean = False) As Integer
        Dim objVoce As New SVListViewItem, result As Integer = -1
        If FindInText Then
            For Each objVoce In Combo.Items

                ' Matching by text is what lets CaricaCombo find its header row, whose value 0
                ' could also match a real row.
                If UCase(objVoce.Text) = UCase(Value) Then
                    result = Combo.Items.IndexOf(objVoce)
                    Exit For
                End If
            Next
        Else
            For Each objVoce In Combo.Items

                If UCase(objVoce.value) = UCase(Value) Then
                    result = Combo.Items.IndexOf(objVoce)
                    Exit For
                End If

            Next
        End If

        TrovaIndiceCombo = result
        objVoce = Nothing
    End Function

End Class
