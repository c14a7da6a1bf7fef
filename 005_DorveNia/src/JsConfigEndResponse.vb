''' <summary>
''' Decodes the device's reply to the configuration-end command the same way FwUpdateStartResponse
''' does, differing only in the failure message. Header fields come from fixed offsets, the result
''' byte decides Status and Errore, and the payload is ignored.
''' </summary>
Public Class JsConfigEndResponse
    Inherits JsUsbDataCommand

    Public Sub New(Rowdata() As Byte)
        ' With no bytes nothing is parsed, Status keeps its False default, and Errore is still
        ' filled in below.
        If Rowdata.Length > 0 Then
            Me.Code = Rowdata(JsEnum.HeaderDataPositionIndex.Code)
            Me.SubCommand = Rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
            Me.Index = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
            Me.TotalTransmission = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
            Me.DataLen = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
            Me.Checksum = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)

            ' Only 89 (OK) and 78 (failed) are recognised; every other result byte, including 74,
            ' which JsConfigResponse handles, falls to the unrecognised branch.
            Select Case Me.SubCommand
                Case JsUSBEnum.SubCommandResponse.OperationOK
                    Me.Status = True
                    Me.Errore = Nothing
                Case JsUSBEnum.SubCommandResponse.OperationFailed
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Errore in esecuzione del comando di gestione della configurazione"
                Case Else
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Risposta non riconosciuta!!!!"
            End Select
        Else
            Me.Errore = New ErrorBundle
            Me.Errore.Code = Me.SubCommand
            Me.Errore.Description = "Risposta non riconosciuta!!!!"
        End If
    End Sub
End Class
