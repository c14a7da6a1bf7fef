''' <summary> Contiene la richiesta di generazione del token per il codice gestore </summary>  
Public Class JsKeyRequestTokenResponse
  Inherits JsUsbDataCommand

  ''' <summary> Il token trasmesso da js </summary> 
  Public Property Token As Long = 0

  ''' <summary> Bit 0-7 non significativo. </summary>  
  Public Property Flag1JS As Byte = 0

  ''' <summary>
  ''' Parses one response packet: the header fields are read from fixed positions in Rowdata, then
  ''' SubCommand decides between filling Token/Flag1JS and building an ErrorBundle whose Code is the
  ''' raw SubCommand byte.
  ''' </summary>
  Public Sub New(Rowdata As Byte())
    If Rowdata.Length > 0 Then
      Code = Rowdata(JsEnum.HeaderDataPositionIndex.Code)
      SubCommand = Rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
      Index = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
      TotalTransmission = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
      DataLen = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
      Checksum = ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)


      ' Only OperationOK reads the payload: Token is the 4 bytes from DataStart and Flag1JS the
      ' byte after them. Every other outcome sets Status False and leaves Token and Flag1JS at 0.
      Select Case SubCommand
        Case JsUSBEnum.SubCommandResponse.OperationOK
          Status = True
          Token = GetUnsignedInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataStart + 0, 4, False)
          Flag1JS = Rowdata(JsEnum.HeaderDataPositionIndex.DataStart + 4)
          Errore = Nothing
        Case JsUSBEnum.SubCommandResponse.OperationFailed
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Errore in esecuzione del comando di gestione della configurazione"
        Case JsUSBEnum.SubCommandResponse.CodiceGestoreErrato
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Codice Gestore Errato!"
        Case JsUSBEnum.SubCommandResponse.ReaderNotPresent
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Testa di lettura non presente!"
        Case Else
          Status = False
          Errore = New ErrorBundle
          Errore.Code = SubCommand
          Errore.Description = "Risposta non riconosciuta!!!!"
      End Select
    Else
      ' An empty Rowdata sets no header field, so Errore.Code takes whatever SubCommand already
      ' holds, and Status is not assigned in this branch.
      Errore = New ErrorBundle
      Errore.Code = SubCommand
      Errore.Description = "Risposta non riconosciuta!!!!"
    End If
  End Sub
End Class

''' <summary> Risposta Js con le informazioni del gestore </summary> 
Public Class JsInfoGestoreResponse
  Inherits JsUsbDataCommand

  ''' <summary> Descrive in un oggetto lo stato del gestore impostato direttamente su Js </summary>  
  Public Property InfoGestore As JsInfoGestore = New JsInfoGestore(0)

  ''' <summary>
  ''' Builds an empty response with no header parsing; InfoGestore keeps the instance created by its
  ''' initializer.
  ''' </summary>
  Public Sub New()

  End Sub

End Class


''' <summary>
''' Holds the two request payloads as nested types. Both carry user, pass, IdAzienda and
''' SerialeCard, and InvalidateLicenseRequest adds IdLicenza.
''' </summary>
Public Class License

  Public Class LicenseRequest

    Public Property user As String = ""

    Public Property pass As String = ""

    Public Property IdAzienda As Integer = 0

    Public Property SerialeCard As Long
  End Class

  Public Class InvalidateLicenseRequest

    Public Property user As String = ""

    Public Property pass As String = ""

    Public Property IdAzienda As Integer = 0

    Public Property SerialeCard As Long

    Public Property IdLicenza As Integer = 0
  End Class

End Class
