''' <summary>
''' Shared helpers for the rest of the program: bit and nibble operations on single bytes,
''' conversion between byte buffers and numbers, strings or hex text, money and Unix-time
''' conversions, and loading DataSets from XML files. The byte-buffer readers either read through
''' BitConverter in the machine's byte order or build values by shifting, and both reverse a copied
''' slice through CampoInvertito when the requested order differs. The WinForms helpers fill
''' ComboBoxes with BelnodexListViewItem entries and find them again with TrovaIndiceCombo, so a
''' combo filled by CaricaCombo or CaricaComboHash holds only that item type. SeparaPrefissoeNumero
''' reads its prefix table through GetDatasetPrefissi on every call.
''' </summary>
Public Class utility
	Public Shared Function ExamineBit(ByVal MyByte As Byte, ByVal BitNumber As Integer) As Boolean
		Dim mask As Byte
		' The mask is 2 raised to BitNumber, so BitNumber must be 0 to 7; 2^8 = 256 does not fit
		' in a Byte. For example, BitNumber 3 gives mask 8.
		mask = CByte(2 ^ BitNumber)
		Return ((MyByte And mask) > 0)
	End Function
	Public Shared Sub SetBit(ByRef MyByte As Byte, ByVal BitNumber As Integer, ByVal BitStatus As Boolean)
		Dim mask As Byte
		mask = CByte(2 ^ BitNumber)
		If BitStatus Then
			' Or sets the masked bit, and And Not clears only that bit, leaving the other seven
			' unchanged.
			MyByte = MyByte Or mask
		Else
			MyByte = MyByte And Not mask
		End If
	End Sub

	Public Shared Function GetCRC16(ByVal Sorgente() As Byte, ByVal StartIndex As Integer, ByVal EndIndex As Integer) As UShort
		Dim retCrc As UShort
		retCrc = 0
		' A plain 16-bit additive sum over the bytes from StartIndex up to EndIndex - 1, with
		' EndIndex excluded; carries past 16 bits are dropped by the mask. For example, bytes FF
		' and 02 give 0101.
		For ii As Integer = StartIndex To EndIndex - 1
			retCrc = CUShort((CInt(retCrc) + Sorgente(ii)) And &HFFFF)
		Next
		Return retCrc
	End Function
	Public Shared Sub MakeByteFrom2Word(ByRef MyByte As Byte, ByVal WordLeft As Byte, ByVal WordRight As Byte)
		' Builds the byte from the low nibble of WordLeft in bits 4 to 7 and the low nibble of
		' WordRight in bits 0 to 3; the high nibbles of both inputs are ignored. For example,
		' WordLeft 0A and WordRight 03 give A3.
		MyByte = 0
		For ii As Integer = 0 To 3
			SetBit(MyByte, ii, ExamineBit(WordRight, ii))
		Next
		For ii As Integer = 4 To 7
			SetBit(MyByte, ii, ExamineBit(WordLeft, ii - 4))
		Next
	End Sub
	Public Shared Sub GetTwoNibblefromByte(ByVal MyByte As Byte, ByRef WordLeft As Byte, ByRef WordRight As Byte)
		' The inverse of MakeByteFrom2Word: A3 splits into WordLeft 0A and WordRight 03.
		WordLeft = (MyByte And &HF0) >> 4
		WordRight = MyByte And &HF
	End Sub

	Public Shared Sub ToggleBit(ByRef MyByte As Byte, ByVal BitNumber As Integer)
		Dim mask As Byte
		mask = CByte(2 ^ BitNumber)
		' Xor with the single-bit mask flips only that bit, so calling this twice restores the
		' byte.
		MyByte = MyByte Xor mask
	End Sub

	Public Shared Function GetBytes(ByVal TotByte As Integer, ByVal Value As UInt32, ByVal wantBigEndian As Boolean) As Byte()
		Dim Dato(TotByte) As Byte
		Select Case TotByte
			Case 2
				Dato = BitConverter.GetBytes(CUShort(Value)) ' UInt16
			Case 4
				Dato = BitConverter.GetBytes(Value) ' UInt32
			Case 8
				Dato = BitConverter.GetBytes(CULng(Value)) ' UInt64
		End Select
		' Reverses when the wanted order differs from the machine's. On a little-endian machine,
		' wantBigEndian True gives True <> False, so BitConverter's little-endian bytes are
		' flipped.
		If wantBigEndian <> Not BitConverter.IsLittleEndian Then
			Array.Reverse(Dato)
		End If
		Return Dato
	End Function
	Public Shared Function GetUnsignedInt _
	(ByVal Sorgente As Byte(), ByVal StartPosition As Integer, ByVal TotByte As Integer, ByVal isBigEndian As Boolean) _
	As Long

		' When the requested order differs from the machine's, the value's bytes are copied
		' reversed into a new array and read from index 0, so BitConverter always sees machine
		' order. For example, on a little-endian machine the big-endian bytes 01 02 reverse to 02
		' 01, and ToUInt16 returns 258.
		If isBigEndian <> Not BitConverter.IsLittleEndian Then
			Sorgente = CampoInvertito(Sorgente, StartPosition, TotByte)
			StartPosition = 0
		End If
		Dim Value As Long

		Select Case TotByte
			Case 1
				' For a single byte, order doesn't matter and the byte is returned as is.
				Value = CByte(Sorgente(StartPosition) And 255)
			Case 2
				Value = BitConverter.ToUInt16(Sorgente, StartPosition)
			Case 4
				Value = BitConverter.ToUInt32(Sorgente, StartPosition)
			Case 8
				Value = CType(BitConverter.ToUInt64(Sorgente, StartPosition), Long)
			Case 3
		End Select
		Return Value
	End Function
	Private Shared Function CampoInvertito(ByVal Sorgente() As Byte, ByVal StartPosition As Integer, ByVal Len As Integer) As Byte()
		' Works on a copy of Len bytes, so the caller's buffer is never reordered.
		Dim campo(Len - 1) As Byte
		Array.Copy(Sorgente, StartPosition, campo, 0, Len)
		Array.Reverse(campo)
		Return campo
	End Function
	Public Shared Function ConvertToInt _
	(ByVal Sorgente() As Byte, ByVal StartPosition As Integer, ByVal Len As Integer, ByVal isBigEndian As Boolean) As _
	Integer
		Dim ret As Integer
		ret = 0
		Dim j As Integer
		' Little-endian input is reversed first, so the loop below always reads the first byte as
		' the most significant.
		If Not isBigEndian Then
			Sorgente = CampoInvertito(Sorgente, StartPosition, Len)
			StartPosition = 0
		End If
		For j = Len - 1 To 0 Step -1
			' j counts down, so the byte at offset 0 is shifted left by (Len - 1) * 8. For
			' example, bytes 12 34 with Len 2 give 1200 Or 34 = 1234 hex. With Len 4 and a first
			' byte of 80 or more, the sign bit is set and the result is negative.
			ret = ret Or CInt(Sorgente(StartPosition + Len - 1 - j)) << (j * 8)
		Next

		Return ret
	End Function
	Public Shared Function ConvertToInt _
	(ByVal Sorgente() As Byte, ByVal StartPosition As Integer, ByVal Len As Integer) As _
	Integer
		Dim ret As Integer
		ret = 0
		Dim j As Integer
			' Same shifting as the overload above, with no reversal step, so the input is always
			' read as big-endian.
			For j = Len - 1 To 0 Step -1
				ret = ret Or CInt(Sorgente(StartPosition + Len - 1 - j)) << (j * 8)
			Next

		Return ret
	End Function
	Public Shared Function ConvertToString(ByVal Sorgente() As Byte, ByVal StartPosition As Integer, ByVal Len As Integer) As String
		' A length of FF is treated as zero, which yields an empty string.
		If Len = &HFF Then
			Len = 0
		End If
		Return System.Text.Encoding.ASCII.GetString(Sorgente, StartPosition, Len)
	End Function


	Public Shared Function ConvertToPrintableHex _
	(ByVal Sorgente() As Byte, ByVal StartPosition As Integer, ByVal Len As Integer,
	 Optional ByVal spaceAfterByte As Boolean = False) _
	As String
		Dim ret As String
		Dim j As Integer

		ret = ""
		' As in ConvertToString, a length of FF produces empty text.
		If Len = &HFF Then
			Len = 0
		End If
		For j = 0 To Len - 1
			' Hex gives "A" for 10, PadLeft(2) makes it " A", and the space becomes "0". Bytes 0A
			' FF with spaceAfterByte therefore give "0A FF ", with a trailing space.
			ret = ret & Conversion.Hex(Sorgente(StartPosition + j)).PadLeft(2).Replace(" ", "0")
			If spaceAfterByte = True Then
				ret = ret & " "
			End If
		Next

		Return ret
	End Function
	Public Shared Function TrovaMax(ByVal myarray As ArrayList) As Integer
		Dim ret As Integer
		' Starts at 0, so an empty list, or one holding only negative values, returns 0. Items are
		' compared through late binding.
		ret=0
		For i As Integer = 0 To myarray.Count-1
			if ret < myarray(i) then
				ret=myarray(i)
			end if
		Next
		return ret	
	End Function
	Public Shared Sub ArrayCopy _
	(ByVal source As Array, ByVal startIndex As Integer, ByRef destination As Array, ByVal StartIndexDestination As Integer,
	 ByVal Lenght As Integer)
		Dim i As Integer
		' Copies element by element with no bounds checks; only the elements of destination are
		' assigned, not the reference itself.
		For i = 0 To Lenght - 1
			destination(StartIndexDestination + i) = source(startIndex + i)
		Next
	End Sub
	Public Shared Function ConvertValueInCent _
	(ByVal Value As Double, ByVal ci As Globalization.CultureInfo, ByVal Ndecimali As Integer) As Integer
		Dim ret As Double
		' Negative amounts and a missing culture both return 0 instead of a value.
		If Value < 0 Then
			Return 0
		End If
		If IsNothing(ci) Then
			Return 0
		End If
		With ci.NumberFormat
			' FormatNumber rounds to Ndecimali places, and stripping the culture's group and
			' decimal separators leaves the digits as a whole number of cents. For example, 1234.5
			' with 2 decimals becomes "1,234.50", then "123450", when the current formatting uses
			' the same separators as ci.
			ret = Val(FormatNumber(Value, Ndecimali).Replace(.CurrencyGroupSeparator, "").Replace(
			                                                 .CurrencyDecimalSeparator, ""))
		End With
		Return ret
	End Function
	Public Shared Function ConverCentInDecimal(ByVal ValueNoDecimal As Integer, ByVal NDecimal As Integer) As Decimal
		' The inverse scaling: 123450 with 2 decimals gives 1234.5.
		Return ValueNoDecimal/(10^NDecimal)
	End Function

	Public Shared Function EpochTime() As DateTime
		' The Unix epoch in UTC, the zero point for both integer date conversions below.
		Return New DateTime(1970, 1, 1, 0, 0, 0, System.DateTimeKind.Utc)
	End Function

	Public Shared Function GetIntUTCDate(ByVal dt As DateTime) As Integer
		' Only Local values are converted; Utc and Unspecified values are taken as already UTC.
		If dt.Kind = DateTimeKind.Local Then
			dt = dt.ToUniversalTime()
		End If
		' Whole seconds since the epoch, rounded by CInt; a date must fall within Integer range of
		' the epoch, about 2^31 - 1 seconds, or the conversion overflows.
		Return CInt(dt.Subtract(EpochTime()).TotalSeconds)
	End Function
	Public Shared Function GetDatefromIntUTCDate(ByVal utcIntDate As Integer, ByVal local As Boolean) As DateTime
		' The result has Kind Utc unless local asks for conversion to the machine's time zone.
		Dim dt As DateTime = EpochTime().AddSeconds(utcIntDate)
		If local Then
			dt = dt.ToLocalTime
		End If
		Return dt
	End Function

	Public Shared Function GetDatasetFromFile(ByVal FileName As String) As DataSet
		Dim ProfiliCydetro As New DataSet
		' Declares 15 typed columns one at a time, then 4 string prefix columns in the loop, for
		' 19 columns in all.
		Dim dt As New DataTable("ProfiliCydetro")
		Dim ds1 As New DataSet

		Dim dc As New DataColumn
		dc.DataType = Type.GetType("System.Int32")
		dc.ColumnName = "IDProfiloCydetro"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "Nome"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Boolean")
		dc.ColumnName = "ModalitaServer"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Int32")
		dc.ColumnName = "ValoreAntibump"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "CodiceMacchina"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Boolean")
		dc.ColumnName = "AbilitaCUT"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Int32")
		dc.ColumnName = "ValoreCUT"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Boolean")
		dc.ColumnName = "AbilitaStatistiche"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "NumeroStatistiche"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Boolean")
		dc.ColumnName = "AbilitaDeconto"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "NumeroRicarica"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Int32")
		dc.ColumnName = "ValoreRicarica"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "NumeroSottoscorta"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.Int32")
		dc.ColumnName = "ValoreSottoscorta"
		dt.Columns.Add(dc)

		dc = New DataColumn
		dc.DataType = Type.GetType("System.String")
		dc.ColumnName = "NumeroAzzeramento"
		dt.Columns.Add(dc)
		For Each nome As String In {"PrefissoStatistiche", "PrefissoRicarica", "PrefissoSottoscorta", "PrefissoAzzeramento"}
			dt.Columns.Add(nome, Type.GetType("System.String"))
		Next
		ProfiliCydetro.Tables.Add(dt)
		Dim myXML As New XMLUtil.Util
		' The file name goes into a shared field of XMLUtil.Util rather than into each call, so it
		' is set before any MYget read.
		XMLUtil.Util.xmlfilename = FileName
		Dim dr As DataRow
		dr = dt.NewRow
		dr("IDProfiloCydetro") = 0
		dr("Nome") = XMLUtil.Util.MYget("Nome")
		' Boolean.Parse and Integer.Parse throw if the text read for that key is not a valid
		' value, and then no DataSet is returned.
		dr("ModalitaServer") = Boolean.Parse(XMLUtil.Util.MYget("ModalitaServer"))
		dr("ValoreAntibump") = Integer.Parse(XMLUtil.Util.MYget("ValoreAntibump"))
		dr("CodiceMacchina") = XMLUtil.Util.MYget("CodiceMacchina")
		dr("AbilitaCUT") = Boolean.Parse(XMLUtil.Util.MYget("AbilitaCUT"))
		dr("ValoreCUT") = Integer.Parse(XMLUtil.Util.MYget("ValoreCUT"))
		dr("AbilitaStatistiche") = Boolean.Parse(XMLUtil.Util.MYget("AbilitaStatistiche"))
		dr("NumeroStatistiche") = XMLUtil.Util.MYget("NumeroStatistiche")
		dr("AbilitaDeconto") = Boolean.Parse(XMLUtil.Util.MYget("AbilitaDeconto"))
		dr("NumeroRicarica") = XMLUtil.Util.MYget("NumeroRicarica")
		dr("ValoreRicarica") = Integer.Parse(XMLUtil.Util.MYget("ValoreRicarica"))
		dr("NumeroSottoscorta") = XMLUtil.Util.MYget("NumeroSottoscorta")
		dr("ValoreSottoscorta") = Integer.Parse(XMLUtil.Util.MYget("ValoreSottoscorta"))
		dr("NumeroAzzeramento") = XMLUtil.Util.MYget("NumeroAzzeramento")
		For Each nome As String In {"PrefissoStatistiche", "PrefissoRicarica", "PrefissoSottoscorta", "PrefissoAzzeramento"}
			dr(nome) = XMLUtil.Util.MYget(nome)
		Next
		' The set always holds exactly one row, with IDProfiloCydetro 0.
		dt.Rows.Add(dr)
		Return ProfiliCydetro
	End Function

	Public Shared Function GetDatasetPrefissi(Optional ByVal FileName As String = "") As DataSet
		Dim dts As New DataSet
		' The schema is read first so the columns are typed, then the data is loaded with
		' IgnoreSchema so any schema inside the file is skipped. The path is always prefissi.xml
		' in the application's startup folder.
		dts.ReadXmlSchema(Application.StartupPath & "\prefissi.xml")
		dts.ReadXml(Application.StartupPath & "\prefissi.xml", XmlReadMode.IgnoreSchema)
		Return dts
	End Function

	''' <summary>
	''' A ListViewItem that carries a string key next to its Text, starting as "0"; the combo
	''' helpers bind Text as DisplayMember and Value as ValueMember.
	''' </summary>
	Public Class BelnodexListViewItem
		Inherits ListViewItem
		Private pValue As String = CStr(0)
		Public Property Value() As String
			Get
				Return pValue
			End Get
			Set(ByVal value As String)
				pValue = value
			End Set
		End Property
	End Class


	''' <summary>
	''' Case-insensitive match on Text or Value; returns the first matching index, or -1. Every item
	''' must be an BelnodexListViewItem or the loop cast fails.
	''' </summary>
	Public Shared Function TrovaIndiceCombo _
	(ByVal Combo As ComboBox, ByVal Value As String, Optional ByVal FindInText As Boolean = False) As Integer
		Dim ricercato As New BelnodexListViewItem
		Dim retindex As Integer
		retindex = -1
		If FindInText Then
			For Each ricercato In Combo.Items
				If UCase(ricercato.Text) = UCase(Value) Then
					retindex = Combo.Items.IndexOf(ricercato)
					Exit For
				End If
			Next
		Else
			For Each ricercato In Combo.Items
				If UCase(ricercato.Value) = UCase(Value) Then
					retindex = Combo.Items.IndexOf(ricercato)
					Exit For
				End If
			Next
		End If
		ricercato = Nothing
		Return retindex
	End Function


	Public Shared Sub CaricaCombo _
	(ByVal Combo As ComboBox, ByVal dts As DataSet, Optional ByVal ID_Default As String = "0",
	 Optional ByVal ConRigaIniziale As Boolean = False, Optional ByVal TestoRigaIniziale As String = "-- Selezionare --",
	 Optional ByVal MostraValoriMaiuscoli As Boolean = False)
		Dim i As Integer

		' An empty default is treated the same as "0", meaning no specific key is requested.
		If ID_Default = "" Then
			ID_Default = "0"
		End If
		Combo.BeginUpdate()
		' Only the first table is used: column 0, trimmed, becomes Value and column 1 becomes
		' Text.
		Dim t As Integer = dts.Tables(0).Rows.Count - 1
		Combo.Items.Clear()
		Dim item As New BelnodexListViewItem
		' The optional header entry has Value "0", so later searches by key never match it unless
		' the data also uses "0".
		If ConRigaIniziale = True Then
			Dim itemParent As New BelnodexListViewItem
			itemParent.Text = CStr(IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale))
			itemParent.Value = CStr(0)
			Combo.Items.Add(itemParent)
			itemParent = Nothing
		End If
		For i = 0 To t
			Dim itemi As New BelnodexListViewItem
			itemi.Text =CStr(iif(MostraValoriMaiuscoli,UCase(Trim(dts.Tables(0).Rows(i).Item(1).ToString)),Trim(dts.Tables(0).Rows(i).Item(1).ToString)))

			itemi.Value = Trim(dts.Tables(0).Rows(i).Item(0).ToString)
			Combo.Items.Add(itemi)
			itemi = Nothing
		Next
		' With no key requested, the header is selected by its text if present; otherwise index 0
		' is selected when there are rows. With a key such as "7", the item whose Value is "7",
		' ignoring case, is selected, or -1 clears the selection if none matches.
		If ID_Default = "0" Then
			If ConRigaIniziale Then
				Combo.SelectedIndex = TrovaIndiceCombo(Combo,CStr(IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale)),true)
			Else
				If dts.Tables(0).Rows.Count > 0 Then
					Combo.SelectedIndex = CInt(ID_Default)
				End If
			End If
		Else
			Combo.SelectedIndex = TrovaIndiceCombo(Combo, ID_Default)
		End If

		Combo.DisplayMember = "Text"
		Combo.ValueMember = "Value"
		Combo.EndUpdate()
		dts = Nothing
	End Sub
	Public Shared Sub CaricaComboHash _
	(ByVal Combo As ComboBox, ByVal dati As Hashtable, Optional ByVal ID_Default As String = "0",
	 Optional ByVal ConRigaIniziale As Boolean = False, Optional ByVal TestoRigaIniziale As String = "-- Selezionare --",
	 Optional ByVal MostraValoriMaiuscoli As Boolean = False)
		If ID_Default = "" Then
			ID_Default = "0"
		End If
		Combo.BeginUpdate()
		Dim t As Integer = dati.Count - 1
		Combo.Items.Clear()
		Dim item As New BelnodexListViewItem
		If ConRigaIniziale Then
			Dim itemParent As New BelnodexListViewItem
			itemParent.Text = CStr(IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale))
			itemParent.Value = CStr(0)
			Combo.Items.Add(itemParent)
			itemParent = Nothing
		End If
		' Entries come in Hashtable enumeration order, which is not insertion order; keys become
		' Value and values become Text.
		For Each entry As DictionaryEntry In dati
			Dim itemi As New BelnodexListViewItem
			itemi.Text =CStr(IIf(MostraValoriMaiuscoli, UCase(Trim(CStr(entry.Value))), Trim(CStr(entry.Value))))

			itemi.Value = Trim(CStr(entry.Key))
			Combo.Items.Add(itemi)
			itemi = Nothing
		Next
		' The selection rules match CaricaCombo, with dati.Count in place of the row count.
		If ID_Default = "0" Then
			If ConRigaIniziale Then
				Combo.SelectedIndex = TrovaIndiceCombo(Combo, CStr(IIf(MostraValoriMaiuscoli, UCase(TestoRigaIniziale), TestoRigaIniziale)), True)
			Else
				If dati.Count > 0 Then
					Combo.SelectedIndex = CInt(ID_Default)
				End If
			End If
		Else
			Combo.SelectedIndex = TrovaIndiceCombo(Combo, ID_Default)
		End If

		Combo.DisplayMember = "Text"
		Combo.ValueMember = "Value"
		Combo.EndUpdate()
	End Sub

	Public Shared Sub SetUiCulture(ByVal c As Control, ByVal cult As Resources.ResourceManager)
		' Children are handled before the control itself, so a whole form is translated from a
		' single call.
		If c.HasChildren Then
			For Each chldControl As Control In c.Controls
				SetUiCulture(chldControl, cult)
			Next
		End If
		Try
			' The trimmed control name is the resource key. Text changes only when a string is
			' found, and any exception from the lookup is swallowed so the walk continues.
			Dim testo As String = cult.GetString(c.Name.Trim)
			If testo IsNot Nothing Then c.Text = testo
		Catch ex As Exception

		End Try

	End Sub

	Public Shared Function SeparaPrefissoeNumero _
	(ByVal Numerocompleto As String, ByRef Prefisso As String, ByRef Numero As String) As Boolean
		Dim risu As Boolean
		Dim Prefissi As DataSet
		Dim rows() As DataRow
		Dim il As Integer
		risu = False
		' Numbers of four characters or fewer return False and leave both ByRef outputs unchanged.
		If Numerocompleto.Length > 4 Then
			Prefissi = New DataSet
			Prefissi = GetDatasetPrefissi("")
			' Tries the longest prefix first (4, 3, then 2 characters) and accepts one only when
			' exactly one table row matches. For example, "0212345678" tests "0212", "021" and
			' then "02"; if only "02" matches, Prefisso is "02" and Numero is "12345678".
			For il = 4 To 2 Step -1
				' Single quotes are doubled so the prefix can sit inside the quoted Select filter
				' literal.
				rows = Prefissi.Tables(0).Select("prefisso='" & Numerocompleto.Substring(0, il).Replace("'", "''") & "'")
				If rows.Length = 1 Then
					Prefisso = CStr(rows(0)(0))
					Numero = Numerocompleto.Substring(il, Numerocompleto.Length - il)
					risu = True
					Exit For
				End If
			Next
			If risu = False Then
				' With no match, Numero gets the whole input and Prefisso is left untouched.
				Numero = Numerocompleto
			End If
		End If
		Return risu
	End Function

	Public Shared Function CheckForInternetConnection() As Boolean
		Try
			Using client As New Net.WebClient()
				' Success means only that a read stream to a fixed web address could be opened;
				' the call blocks until it opens or fails.
				Using stream = client.OpenRead("http://www.google.com")
					Return True
				End Using
			End Using
		Catch ex As Exception
			' Any failure, whether from DNS, a timeout or an HTTP error, is reported as no
			' connection.
			Return False
		End Try
	End Function
End Class
