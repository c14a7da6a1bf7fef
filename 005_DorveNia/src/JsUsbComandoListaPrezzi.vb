''' <summary>
''' Builds the price-band command for the device, always as a list of exactly one command. Reading
''' asks for all bands using the manager code and the current time. Writing flattens the
''' TabellaPrezzi into a 12-byte prefix followed by one 4-byte entry per band for each group sent:
''' groups 1 and 2 always, and 3 and 4 only when enabled. The constructor only stores its inputs, so
''' GetListaComandi does all the work and rebuilds the list on each call.
''' </summary>
Public Class JsUsbComandoListaPrezzi

    Inherits JsUsbDataCommand

    Dim t As TabellaPrezzi
    Dim ListaComandi As List(Of JsUsbDataCommand)
    Dim Lettura As Boolean
    Public Property CodiceGestore As Long
    Dim ci As Globalization.CultureInfo
    Dim DataFasce As DateTime

    Public Sub New(ByVal Leggi As Boolean, ByVal ListaPrezzi As TabellaPrezzi, ByVal cInfo As Globalization.CultureInfo, ByVal ManagerCode As Long, ByVal DataCreazioneFasce As DateTime)
        t = ListaPrezzi
        Lettura = Leggi
        ci = cInfo
        CodiceGestore = ManagerCode
        DataFasce = DataCreazioneFasce

    End Sub


    Public Function GetListaComandi() As List(Of JsUsbDataCommand)


        Dim tmp As JsUsbDataCommand
        Dim lung As Integer
        Dim dataArray(10240) As Byte
        Dim CrcDataArray() As Byte

        ListaComandi = New List(Of JsUsbDataCommand)

        ' The read command carries 8 bytes: the manager code, then the current time from
        ' GetIntUTCDate(Now).
        If Lettura Then

            tmp = New JsUsbDataCommand
            tmp.SubCommand = JsUSBEnum.SubCommand.LeggiFasce_1_2_3_4
            tmp.Code = JsUSBEnum.Command.FascePrezzi
            Dim Frame(7) As Byte
            dataArray = utility.GetBytes(4, CodiceGestore, True)
            Array.Copy(dataArray, 0, Frame, 0, 4)

            dataArray = utility.GetBytes(4, utility.GetIntUTCDate(Now), True)
            Array.Copy(dataArray, 0, Frame, 4, 4)

            tmp.Data = Frame


            tmp.DataLen = 8
            ListaComandi.Add(tmp)

        Else

            ' Groups 1 and 2 are always counted, and each enabled extra group adds NFasce entries
            ' of 4 bytes; with NFasce 3, group 3 off and group 4 on, lung = 24 + 0 + 12 = 36, the
            ' buffer holds 36 + 12 = 48 bytes, and DataLen is 48.
            lung = t.NFasce * 4 * 2
            lung = lung + (t.NFasce * 4 * IIf(t.Gruppo3Enabled, 1, 0) + t.NFasce * 4 * IIf(t.Gruppo4Enabled, 1, 0))
            ReDim CrcDataArray(lung - 1 + 12)


            ' Prefix layout: the manager code at offset 0, four zero bytes at 4, and the band
            ' creation date passed to the constructor at 8.
            dataArray = utility.GetBytes(4, CodiceGestore, True)
            Array.Copy(dataArray, 0, CrcDataArray, 0, 4)

            dataArray = utility.GetBytes(4, 0, True)
            Array.Copy(dataArray, 0, CrcDataArray, 4, 4)

            dataArray = utility.GetBytes(4, utility.GetIntUTCDate(DataFasce), True)
            Array.Copy(dataArray, 0, CrcDataArray, 8, 4)


            tmp = New JsUsbDataCommand
            For id As Integer = 0 To 3
                If id = 0 Or id = 1 Or (id = 2 And t.Gruppo3Enabled) Or (id = 3 And t.Gruppo4Enabled) Then
                    ' Group 4 without group 3 takes the place group 3 would have had.
                    Dim g As Integer = IIf(id = 3 And Not t.Gruppo3Enabled, 2, id)
                    tmp.Index = 1
                    tmp.TotalTransmission = 1
                    tmp.Code = JsUSBEnum.Command.FascePrezzi
                    tmp.SubCommand = JsUSBEnum.SubCommand.ScriviFasce_1_2_3_4
                    For j As Integer = 0 To t.NFasce - 1
                        ' Block g starts at 12 + 4 * g * NFasce, so in the example group 4 writes
                        ' at offsets 36, 40 and 44; the first byte of each entry is still the real
                        ' group number, 4 here.
                        CrcDataArray(4 * (g * t.NFasce + j) + 12) = id + 1
                        ' Then come the band number minus one and the 2-byte price in cents;
                        ' Fascia must be between 1 and 256 and ListaPrezzi must hold at least
                        ' NFasce items, or this throws.
                        CrcDataArray(4 * (g * t.NFasce + j) + 12 + 1) = t.ListaPrezzi(j).Fascia - 1
                        Select Case id + 1
                            Case Is = 1
                                dataArray = utility.GetBytes(2, utility.ConvertValueInCent(t.ListaPrezzi(j).PrezzoContanti, ci, t.NDecimali), True)
                            Case Is = 2
                                dataArray = utility.GetBytes(2, utility.ConvertValueInCent(t.ListaPrezzi(j).PrezzoCashless, ci, t.NDecimali), True)
                            Case Is = 3
                                dataArray = utility.GetBytes(2, utility.ConvertValueInCent(t.ListaPrezzi(j).PrezzoGruppo3, ci, t.NDecimali), True)
                            Case Is = 4
                                dataArray = utility.GetBytes(2, utility.ConvertValueInCent(t.ListaPrezzi(j).PrezzoGruppo4, ci, t.NDecimali), True)
                        End Select
                        Array.Copy(dataArray, 0, CrcDataArray, 4 * (g * t.NFasce + j) + 12 + 2, 2)
                    Next
                End If
            Next
            tmp.Data = CrcDataArray
            tmp.DataLen = CType(lung + 12, UInt16)

            ListaComandi.Add(tmp)

        End If

        Return ListaComandi

    End Function
End Class
