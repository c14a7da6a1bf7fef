Imports UsbLibrary


#Region "Send Bytes classes"

''' <summary> get informations of the request </summary>  
Public Class JsUSBGetInfoResponse
  Inherits JsUsbDataCommand


  ''' <summary>
  ''' These stay empty strings unless an OperationOK reply carries enough payload to fill them.
  ''' </summary>
  Public Property SerialeCPU As String = ""
  Public Property VersioneFwCPU As String = ""
  Public Property VersioneHwCPU As String = ""
  Public Property SerialeTestaBT As String = ""
  Public Property VersioneHwTestaBT As String = ""
  Public Property VersioneFwTestaBT As String = ""

  ''' <summary>
  ''' The header is read from fixed positions as in the other responses. The payload is then copied
  ''' into sTemp, starting at JsUSBHeaderLen, so the field offsets below are relative to the payload
  ''' rather than to rowdata.
  ''' </summary>
  Public Sub New(rowdata As Byte())

    Dim sTemp() As Byte
    Me.Code = rowdata(JsEnum.HeaderDataPositionIndex.Code)
    Me.SubCommand = rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
    Me.Index = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
    Me.TotalTransmission = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
    Me.DataLen = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
    Me.Checksum = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)

    ' sTemp holds exactly DataLen bytes. A DataLen of 0 gives an empty array.
    ReDim sTemp(Me.DataLen - 1)
    ArrayCopy(rowdata, Declaration.JsUSBHeaderLen, sTemp, 0, Me.DataLen)

    ' This switch uses the raw byte, which is the same value as SubCommand. A subcommand that
    ' matches no case leaves Status and Errore as they were before.
    Select Case rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
      Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
        Me.Errore = New ErrorBundle
        Me.Errore.Code = JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
        Me.Errore.Description = "Codice gestore errato!"
        Me.Status = False
      Case JsUSBEnum.SubCommandResponse.OperationFailed
        Me.Errore = New ErrorBundle
        Me.Errore.Code = JsUSBEnum.SubCommandResponse.OperationFailed
        Me.Errore.Description = "Impossibile leggere dalla periferica!"
        Me.Status = False
      Case JsUSBEnum.SubCommandResponse.OperationOK
        'Verifica Versioni
        If Me.DataLen >= 24 Then
          Me.Status = True
          Me.Errore = Nothing
          'Seriale CPU
          Me.SerialeCPU = ConvertToPrintableHex(sTemp, 0, 8, False)
          Me.VersioneFwCPU = ConvertToString(sTemp, 8, 8)
          Me.VersioneHwCPU = ConvertToString(sTemp, 16, 8)
          ' Usciamo subito se non ci sono altri dati
          If Me.DataLen = 24 Then Return
          Me.SerialeTestaBT = ConvertToPrintableHex(sTemp, 24, 8, False)
          Me.VersioneFwTestaBT = ConvertToString(sTemp, 32, 8)
          Me.VersioneHwTestaBT = ConvertToString(sTemp, 40, 8)
        Else
          ' Even though the device answered OperationOK, a short payload is reported as a failure
          ' with Errore.Code 0, so callers cannot tell it apart from a device error by Code alone.
          Me.SerialeTestaBT = ""
          Me.VersioneHwTestaBT = ""
          Me.VersioneFwTestaBT = ""
          'Errore perchè i dati sono di lunghezza inferiore
          Me.Errore = New ErrorBundle
          Me.Errore.Code = 0
          Me.Errore.Description = "Lunghezza dati ricevuti diversa da quelli attesi"
          Me.Status = False
        End If

    End Select
  End Sub
End Class

''' <summary>
''' Parses the reply to a key-code reset. On success it extracts the applied licence id; otherwise
''' it maps SubCommand to an ErrorBundle.
''' </summary>
Public Class KeyCodeResetResponse
  Inherits JsUsbDataCommand

  Public Property IdLicenzaApplicata As Long = 0


  Public Sub New(Rowdata As Byte())
    If Rowdata.Length > 0 Then
      Code = Rowdata(JsEnum.HeaderDataPositionIndex.Code)
      SubCommand = Rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
      Index = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
      TotalTransmission = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
      DataLen = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
      Checksum = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)
      ' The id is reset before the switch, so every non-OK reply and every OK reply without
      ' payload leave it at 0.
      IdLicenzaApplicata = 0
      Select Case SubCommand
        Case JsUSBEnum.SubCommandResponse.OperationOK
          Status = True
          ' A DataLen of 0 means the device sent no id. Otherwise the id is the unsigned 4 bytes
          ' from DataStart.
          If DataLen = 0 Then
            IdLicenzaApplicata = 0
          Else
            IdLicenzaApplicata = GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 0, 4, False)
          End If
        Case JsUSBEnum.SubCommandResponse.OperationFailed
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Impossibile leggere/scrivere la chiave/Tag"
        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Codice Gestore Errato!"
        Case JsUSBEnum.SubCommandResponse.NoLicense
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Chiave/Tag non utilizzabile con i sistemi Js"
        ' TokenErrato uses the same text as OperationFailed. Errore.Code keeps the raw SubCommand,
        ' so callers can still tell the two apart.
        Case JsUSBEnum.SubCommandResponse.TokenErrato
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Impossibile leggere/scrivere la chiave/Tag"
        Case JsUSBEnum.SubCommandResponse.SerialeCardErrato
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "E' necessario leggere la card/Tag prima di effettuare la scrittura"
        Case JsUSBEnum.SubCommandResponse.CardNotPresent
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Nessuna card presente!"
        Case JsUSBEnum.SubCommandResponse.CardFull
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Nessuna settore libero, card non utilizzabile!"
        Case JsUSBEnum.SubCommandResponse.CardNotBlank
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Per impostare il nuovo codice gestore è necessario resettare prima la card."
        Case Else
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Risposta non riconosciuta!!!!"
      End Select
    Else
      ' An empty Rowdata sets neither the header fields nor Status.
      Errore = New ErrorBundle
      Errore.Code = SubCommand
      Errore.Description = "Risposta non riconosciuta!!!!"
    End If
  End Sub
End Class

''' <summary>
''' Parses the reply to a key/tag read and builds Key as a BaseTag or a TagOperatore, depending on
''' the profile byte in the payload.
''' </summary>
Public Class KeyInfoResponse
  Inherits JsUsbDataCommand

  Public Property Key As ITagGeneric

  Public Sub New(Rowdata As Byte())
    If Rowdata.Length > 0 Then
      Code = Rowdata(JsEnum.HeaderDataPositionIndex.Code)
      SubCommand = Rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
      Index = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
      TotalTransmission = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
      DataLen = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
      Checksum = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)
      ' Data keeps the whole packet, header included, which is why every payload offset below is
      ' written as DataStart plus a relative position.
      Data = Rowdata

      Select Case SubCommand
        Case JsUSBEnum.SubCommandResponse.OperationOK
          Status = True
          ' The profile byte is payload byte 4. For TAG_SENZA_LICENZA and TAG_VERGINE only the
          ' serial (bytes 0-3) and the profile are read. For UTENTE the layout continues with byte
          ' 5 = Decimali, bytes 6-7 = GruppoChiave, byte 8 = FlagChiave and bytes 9-12 =
          ' Valorechiave. Any other profile value leaves Key unassigned while Status is True.
          Select Case Data(JsEnum.HeaderDataPositionIndex.DataStart + 4)
            Case JsEnum.ECodiceProfilo.TAG_SENZA_LICENZA, JsEnum.ECodiceProfilo.TAG_VERGINE
              Key = New BaseTag
              Key.SerialeCard = GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 0, 4, False)
              Key.CodiceProfilo = Data(JsEnum.HeaderDataPositionIndex.DataStart + 4)
              CType(Key, BaseTag).Decimali = 0
              CType(Key, BaseTag).FlagChiave = 0

            Case JsEnum.ECodiceProfilo.UTENTE
              Key = New TagOperatore
              Key.SerialeCard = GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 0, 4, False)
              Key.CodiceProfilo = Data(JsEnum.HeaderDataPositionIndex.DataStart + 4)
              CType(Key, TagOperatore).Decimali = CInt(GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 5, 1, False))
              CType(Key, TagOperatore).GruppoChiave = CInt(GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 6, 2, False))
              CType(Key, TagOperatore).FlagChiave = Rowdata(JsEnum.HeaderDataPositionIndex.DataStart + 8)
              CType(Key, TagOperatore).Valorechiave = CInt(GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 9, 4, False))
          End Select
          Errore = Nothing
        Case JsUSBEnum.SubCommandResponse.OperationFailed
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Impossibile leggere/scrivere la chiave/Tag"
        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Codice Gestore Errato!"
        ' Unlike the other failures, NoLicense still builds a BaseTag holding the card serial,
        ' with the profile forced to TAG_SENZA_LICENZA, so the caller can identify the unusable
        ' card while Status is False.
        Case JsUSBEnum.SubCommandResponse.NoLicense
          Key = New BaseTag
          Key.SerialeCard = GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 0, 4, False)
          Key.CodiceProfilo = JsEnum.ECodiceProfilo.TAG_SENZA_LICENZA
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Chiave/Tag non utilizzabile con i sistemi Js"
        Case JsUSBEnum.SubCommandResponse.TokenErrato
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Impossibile leggere/scrivere la chiave/Tag"
        Case JsUSBEnum.SubCommandResponse.SerialeCardErrato
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "E' necessario leggere la card/Tag prima di effettuare la scrittura"
        Case JsUSBEnum.SubCommandResponse.CardNotPresent
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Nessuna card presente!"
        Case JsUSBEnum.SubCommandResponse.CardFull
          Key = Nothing
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Nessuna settore libero, card non utilizzabile!"
        Case Else
          ' Key is not cleared here, so it keeps its prior value, which is Nothing in a freshly
          ' built object.
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Risposta non riconosciuta!!!!"
      End Select
    Else
      Errore = New ErrorBundle
      Errore.Code = SubCommand
      Errore.Description = "Risposta non riconosciuta!!!!"
    End If
  End Sub
End Class


''' <summary>
''' Reassembles the price-band table from a sequence of packets. The constructor takes the first
''' packet and EnqueueData takes each following one in strict index order. When the packet whose
''' Index equals TotalTransmission arrives, the accumulated bytes in Data are parsed into
''' tabellaPrezzi and DataCreazione.
''' </summary>
Public Class JsFasceResponse
  Inherits JsUsbDataCommand
  ' Gestione dei dati temporanei da utilizzare durante il trasferimento
  Private DataTemp() As Byte
  ''' <summary>
  ''' Running count of payload bytes received so far. It is also the write offset in Data for the
  ''' next packet.
  ''' </summary>
  Private TotalSizeTemp As Integer = 0
  ''' <summary>
  ''' Index that the next call to EnqueueData must carry. It starts at 2 after the constructor,
  ''' whatever Index the first packet had.
  ''' </summary>
  Private WaitForPacketNumber As Integer

  ''' <summary> La tabella prezzi generata dai valori passati da Js </summary>  
  Public Property tabellaPrezzi As TabellaPrezzi = Nothing

  Public Property DataCreazione As DateTime

  ''' <summary>
  ''' Creates an object that EnqueueData will refuse, because Status is False.
  ''' </summary>
  Public Sub New()
    Status = False
    tabellaPrezzi = Nothing
  End Sub

  Public Sub New(rowdata() As Byte)
    WaitForPacketNumber = 1
    Code = rowdata(JsEnum.HeaderDataPositionIndex.Code)
    SubCommand = rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
    Index = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
    TotalTransmission = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
    DataLen = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)

    ' Status is True only when the first packet is a LeggiFasce_1_2_3_4 reply. EnqueueData throws
    ' while Status is False.
    Me.Status = Me.SubCommand = JsUSBEnum.SubCommand.LeggiFasce_1_2_3_4

    ' The first packet's payload occupies Data from offset 0, so the running total starts at its
    ' length.
    TotalSizeTemp = DataLen

    '   setup temp variable
    ReDim Me.DataTemp(Me.DataLen - 1)
    ArrayCopy(rowdata, Declaration.JsUSBHeaderLen, Me.DataTemp, 0, Me.DataLen)

    ' Copia i dati 
    ArrayCopy(Me.DataTemp, 0, Me.Data, 0, Me.DataTemp.Length)

    ' A single-packet transfer (Index = TotalTransmission, for example 1 of 1) builds the table
    ' immediately.
    If Me.Index = Me.TotalTransmission Then ' sono al pacchetto finale do il corretto totalsize
      ' DataLen is replaced by the total byte count, because CreateTabellaPrezzi uses DataLen as
      ' the length of the whole reassembled buffer.
      Me.DataLen = Me.TotalSizeTemp
      'creo la tabella prezzi a partire dai dati
      CreateTabellaPrezzi()
    End If

    ' Prepare for next packet
    WaitForPacketNumber += 1


  End Sub


  ''' <summary> Aggiunge dei pacchetti dati nella porzione di memoria dell'oggetto
  '''           in modo da poterli processare successivamente </summary>  
  Public Sub EnqueueData(rowdata As Byte())


    If Me.Status Then


      Me.Index = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
      ' An out-of-order or repeated packet throws without advancing WaitForPacketNumber, so the
      ' same index is still expected afterwards. Note that Index has already been overwritten by
      ' the rejected packet's value.
      If Me.Index = WaitForPacketNumber Then
        ' il pacchetto atteso dovrebbe essere questo

        Me.TotalTransmission = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
        Me.DataLen = ConvertToInt(rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)

        ' SubCommand is not re-read from this packet, so Status keeps the value decided by the
        ' first packet.
        Me.Status = Me.SubCommand = JsUSBEnum.SubCommand.LeggiFasce_1_2_3_4

        '   setup temp variable
        ReDim Me.DataTemp(Me.DataLen - 1)
        ArrayCopy(rowdata, Declaration.JsUSBHeaderLen, Me.DataTemp, 0, Me.DataLen)

        ' Copia i dati temporanei
        ArrayCopy(Me.DataTemp, 0, Me.Data, TotalSizeTemp, Me.DataTemp.Length)
        TotalSizeTemp += Me.DataLen

        If Me.Index = Me.TotalTransmission Then ' sono al pacchetto finale do il corretto totalsize
          Me.DataLen = Me.TotalSizeTemp
          'creo la tabella prezzi a partire dai dati
          CreateTabellaPrezzi()
        End If
        WaitForPacketNumber += 1
      Else
        Throw New Exception("Ricevuto pacchetto con indice " & Me.Index & " ma era atteso quello con indice " & WaitForPacketNumber)
      End If

    Else
      Throw New Exception("Lista Fasce in ricezione mai inizializzata, probabilmente non hai ricevuto il primo pacchetto di dati")
    End If
  End Sub

  'Questa subroutine prende i dati grezzi che sono in memoria e crea la tabella prezzi
  Private Sub CreateTabellaPrezzi()
    ' Data layout: byte 0 is the decimals count, passed both to TabellaPrezzi and to each cent
    ' conversion; bytes 1-4 are an integer timestamp converted with GetDatefromIntUTCDate. From
    ' byte 5 onward come 4-byte records: type, band id, then a 2-byte price in cents.
    Dim maxFasce As Integer = 0
    Dim newId As Integer = 0
    Dim newTipo As Integer = 0
    ' The table is built only when DataLen exceeds the 5-byte preamble; otherwise an exception is
    ' thrown.
    If Me.DataLen > 5 Then
      Me.tabellaPrezzi = New TabellaPrezzi(JsEnum.LineePrezzi.MaxFasce, Me.Data(0))
      Me.DataCreazione = GetDatefromIntUTCDate((ConvertToInt(Me.Data, 1, 4)), True)
      ' With DataLen 13, records start at i = 5 and i = 9, covering bytes 5-8 and 9-12.
      For i As Integer = 5 To Me.DataLen - 1 Step 4
        newId = Me.Data(i + 1)
        newTipo = Me.Data(i)
        ' The highest band id seen is tracked across all records, including those with an
        ' unrecognised type, which the Select below skips.
        If newId > maxFasce Then maxFasce = newId
        Select Case newTipo
          Case JsEnum.TipiPrezzo.Contanti
            Me.tabellaPrezzi.ListaPrezzi(newId).PrezzoContanti = ConverCentInDecimal(ConvertToInt(Me.Data, i + 2, 2), Me.Data(0))
          Case JsEnum.TipiPrezzo.Cashless
            Me.tabellaPrezzi.ListaPrezzi(newId).PrezzoCashless = ConverCentInDecimal(ConvertToInt(Me.Data, i + 2, 2), Me.Data(0))
          Case JsEnum.TipiPrezzo.Gruppo3
            ' A group-3 or group-4 price column counts as enabled as soon as one record of that
            ' type appears.
            Me.tabellaPrezzi.Gruppo3Enabled = True
            Me.tabellaPrezzi.ListaPrezzi(newId).PrezzoGruppo3 = ConverCentInDecimal(ConvertToInt(Me.Data, i + 2, 2), Me.Data(0))
          Case JsEnum.TipiPrezzo.Gruppo4
            Me.tabellaPrezzi.Gruppo4Enabled = True
            Me.tabellaPrezzi.ListaPrezzi(newId).PrezzoGruppo4 = ConverCentInDecimal(ConvertToInt(Me.Data, i + 2, 2), Me.Data(0))
        End Select
      Next
      ' Band ids are zero-based, so the count is the highest id plus one. For example, ids 0, 1
      ' and 3 give NFasce 4.
      maxFasce = maxFasce + 1
      Me.tabellaPrezzi.NFasce = maxFasce
    Else
      Throw New Exception("Dati per la creazione di una tabella prezzi insufficienti.")
    End If

  End Sub


End Class

#End Region
