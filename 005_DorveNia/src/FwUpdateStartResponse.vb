''' <summary>
''' Decodes the device's reply to the firmware-update start command from raw bytes. Header fields
''' are read at the JsEnum.HeaderDataPositionIndex offsets, and the result byte then sets Status
''' and, for any result but OK, an ErrorBundle; no payload is read.
''' </summary>
Public Class FwUpdateStartResponse
    Inherits JsUsbDataCommand

    Public Sub New(Rowdata() As Byte)
        ' An empty buffer skips all decoding, so every header field keeps its default of 0 and
        ' Status stays False.
        If Rowdata.Length > 0 Then
            Me.Code = Rowdata(JsEnum.HeaderDataPositionIndex.Code)
            Me.SubCommand = Rowdata(JsEnum.HeaderDataPositionIndex.SubCommand)
            Me.Index = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Index, 2)
            Me.TotalTransmission = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
            Me.DataLen = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.DataLen, 2)
            Me.Checksum = utility.ConvertToInt(Rowdata, JsEnum.HeaderDataPositionIndex.CheckSum, 2)

            ' The result byte comes from offset 3: 89 gives success with no Errore, 78 a command
            ' failure, and anything else an unrecognised reply.
            Select Case Me.SubCommand
                Case JsUSBEnum.SubCommandResponse.OperationOK
                    Me.Status = True
                    Me.Errore = Nothing
                Case JsUSBEnum.SubCommandResponse.OperationFailed
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Errore in esecuzione del comando di avvio dell'update Firmware"
                Case Else
                    Me.Status = False
                    Me.Errore = New ErrorBundle
                    Me.Errore.Code = Me.SubCommand
                    Me.Errore.Description = "Risposta non riconosciuta!!!!"
            End Select
        Else
            Me.Errore = New ErrorBundle
            ' SubCommand was never read on this path, so the error code is 0.
            Me.Errore.Code = Me.SubCommand
            Me.Errore.Description = "Risposta non riconosciuta!!!!"
        End If

    End Sub
End Class
