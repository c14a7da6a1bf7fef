''' <summary>
''' Decodes the device's reply to the configuration command. After the common header is read, an OK
''' reply whose payload fits in the buffer is copied into Data and unpacked, at fixed payload
''' offsets, into a new JsUsbConfigurazione. Other results leave Configurazione as Nothing and set
''' Errore instead.
''' </summary>
Public Class JsConfigResponse
    Inherits JsUsbDataCommand

    Public Property Configurazione As JsUsbConfigurazione

    ''' <summary>
    ''' Only this constructor creates an empty Configurazione; the byte-array constructor starts
    ''' from Nothing.
    ''' </summary>
    Public Sub New()
        Me.Configurazione = New JsUsbConfigurazione
    End Sub

    Public Sub New(RowData() As Byte)
        If RowData.Length > 0 Then
            Me.Code = RowData(JsEnum.HeaderDataPositionIndex.Code)
            Me.SubCommand = RowData(JsEnum.HeaderDataPositionIndex.SubCommand)
            Me.Index = utility.ConvertToInt(RowData, JsEnum.HeaderDataPositionIndex.Index, 2)
            Me.TotalTransmission = utility.ConvertToInt(RowData, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
            Me.DataLen = utility.ConvertToInt(RowData, JsEnum.HeaderDataPositionIndex.DataLen, 2)
            Me.Checksum = utility.ConvertToInt(RowData, JsEnum.HeaderDataPositionIndex.CheckSum, 2)


            Select Case Me.SubCommand
                Case JsUSBEnum.SubCommandResponse.OperationOK
                    Me.Status = True
                    Me.Errore = Nothing

                    ' Both the declared length and the real buffer size are checked, so a
                    ' truncated reply yields no configuration instead of a copy past the end of
                    ' RowData.
                    If Me.DataLen > 0 And RowData.Length >= Declaration.JsUSBHeaderLen + Me.DataLen Then
                        Array.Copy(RowData, Declaration.JsUSBHeaderLen, Me.Data, 0, Me.DataLen)
                        Dim Cf As New JsUsbConfigurazione
                        ' Payload bytes 0 to 3 are skipped; the 4-byte time value at offset 4 is
                        ' kept raw and also converted into DataCreazione.
                        Cf.TimeEpoch = utility.ConvertToInt(Me.Data, 4, 4)
                        Cf.DataCreazione = utility.GetDatefromIntUTCDate(Cf.TimeEpoch, True)
                        Cf.NomeDevice = utility.ConvertToString(Data, 8, 8)
                        Cf.IdGruppoAzienda = utility.ConvertToInt(Data, 16, 2)
                        Cf.NDecimali = Data(18)
                        Cf.IdProtocolloPrincipale = Data(19)
                        Cf.IrDaSecurity = utility.ConvertToInt(Data, 20, 2)
                        Cf.IrDaPassword = utility.ConvertToInt(Data, 22, 2)
                        Cf.NFasce = Data(24)
                        ' NDecimali from byte 18 must already be set, because the 2-byte value at
                        ' offset 25 is converted with it.
                        Cf.MassimoValoreTag = utility.ConverCentInDecimal(utility.ConvertToInt(Data, 25, 2), Cf.NDecimali)
                        ' Byte 27 packs eight flags: bits 0, 1, 6 and 7 map directly, while bits 2
                        ' to 5 are negated, so a set bit there turns the feature off. For example,
                        ' with only bit 2 set, AbilitaResto is False and the other three negated
                        ' flags are True.
                        Cf.AbilitaAltriGruppi = utility.ExamineBit(Data(27), 0)
                        Cf.VisualizzaPrezzi = utility.ExamineBit(Data(27), 1)
                        Cf.AbilitaResto = Not utility.ExamineBit(Data(27), 2)
                        Cf.AbilitaBTUtenti = Not utility.ExamineBit(Data(27), 3)
                        Cf.AbilitaEVAIrda = Not utility.ExamineBit(Data(27), 4)
                        Cf.AbilitaSuoni = Not utility.ExamineBit(Data(27), 5)
                        Cf.AbilitaValidatore = utility.ExamineBit(Data(27), 6)
                        Cf.AbilitaEvaBT = utility.ExamineBit(Data(27), 7)
                        ' Bit 0 of byte 28 is not read; bits 1 to 3 map directly.
                        Cf.AbilitaBattesimoChiavi = utility.ExamineBit(Data(28), 1)
                        Cf.AbilitaRRMDBSlave = utility.ExamineBit(Data(28), 2)

                        Cf.AbilitaCashSoloPerCashless = utility.ExamineBit(Data(28), 3)

                        ' These reads reach payload byte 33; bytes past DataLen read as 0 because
                        ' Data is allocated fresh for each instance.
                        Cf.GruppoBaseChiave = Data(29)
                        Cf.GruppoBaseBT = Data(30)
                        Cf.MonetaBase = Data(31)
                        Cf.TimeOutScelta = Data(32)
                        Cf.TimeOutRiselezione = Data(33)

                        Me.Configurazione = Cf

                    Else
                        Me.Configurazione = Nothing
                    End If

                Case JsUSBEnum.SubCommandResponse.OperationFailed
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Errore in esecuzione del comando di gestione della configurazione"
                ' Result 74 is recognised only by this reply class.
                Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Codice gestore errato"
                Case Else
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Risposta non riconosciuta!!!!"
            End Select

        Else
            ' An empty buffer sets neither Errore nor Status, which keeps its False default.
            Me.Configurazione = Nothing
        End If

    End Sub
End Class
