''' <summary>
''' Splits a firmware image into the raw USB frames of a FwUpdate transfer. The constructor only
''' stores the image, the manager code and the peripheral index. GetListaComandi then writes each
''' frame's header, payload and CRC straight into a new byte array rather than into the inherited
''' fields. Frame 1 starts its payload with the 4-byte manager code and the peripheral byte, and
''' these 5 extra bytes shift every later chunk of the image.
''' </summary>
Public Class JsUSBFwUpdate
    Inherits JsUsbDataCommand

    Private Gestore As Integer
    Private idxPeriferica As Integer
    Private datarow() As Byte
    Private ListaComandi As List(Of Byte())

    Public Sub New(ByVal CodiceGestore As Long, ByVal IdPeriferica As Integer, ByVal rowdata() As Byte)

        Code = JsUSBEnum.Command.FwUpdate
        SubCommand = 0
        Index = 1
        TotalTransmission = 1
        Data = rowdata
        datarow = rowdata
        DataLen = 0
        Me.Gestore = CodiceGestore
        idxPeriferica = IdPeriferica

    End Sub

    Public Function GetListaComandi() As List(Of Byte())

        Dim numFrameTotali As Integer
        Dim frameDataLen As Integer
        Dim dataArray(63) As Byte
        Dim Frame() As Byte

        ListaComandi = New List(Of Byte())

        numFrameTotali = 1
        frameDataLen = 0

        ' The frame count is the ceiling of (image length + 5) / JsUSBDataMaxLenght; if
        ' JsUSBDataMaxLenght were 50 and the image 100 bytes, 105 / 50 floors to 2, 2 * 50 < 105,
        ' so there are 3 frames.
        numFrameTotali = CInt(Math.Floor((datarow.Length + 5) / JsUSBDataMaxLenght))
        If (numFrameTotali * (JsUSBDataMaxLenght) < (datarow.Length) + 5) Then
            numFrameTotali = numFrameTotali + 1
        End If

        For i As Integer = 1 To numFrameTotali

            ' A fresh array on each pass is required because the array itself goes into the list;
            ' reusing one array would make every entry the same frame.
            ReDim Frame(JsUSBCommandPacketLen - 1)

            Frame(JsEnum.HeaderDataPositionIndex.Code) = Code

            dataArray = utility.GetBytes(2, i, True)
            Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Index, 2)

            Frame(JsEnum.HeaderDataPositionIndex.SubCommand) = SubCommand
            dataArray = utility.GetBytes(2, numFrameTotali, True)
            Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)

            If (i < numFrameTotali) Then

                frameDataLen = JsUSBDataMaxLenght
            Else

                ' The last frame takes what remains; in the example that is 105 - 2 * 50 = 5
                ' bytes.
                frameDataLen = datarow.Length + 5 - ((numFrameTotali - 1) * JsUSBDataMaxLenght)
            End If

            ' Frame 1 overrides the computed length with JsUSBDataMaxLenght - 5, so its DataLen
            ' field counts only image bytes: in the example, 45 bytes copied from image offset 0,
            ' placed after the manager code and the peripheral byte.
            If i = 1 Then
                frameDataLen = JsUSBDataMaxLenght - 5
                dataArray = utility.GetBytes(2, frameDataLen, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.DataLen, 2)

                dataArray = utility.GetBytes(2, i, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Index, 2)

                dataArray = utility.GetBytes(2, numFrameTotali, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)

                dataArray = utility.GetBytes(4, Me.Gestore, True)
                Array.Copy(dataArray, 0, Frame, JsUSBHeaderLen, 4)

                ' CByte throws OverflowException if the peripheral index is outside 0 to 255.
                Frame(JsUSBHeaderLen + 4) = CByte(idxPeriferica)

                Array.Copy(datarow, 0, Frame, JsUSBHeaderLen + 5, frameDataLen)

                ' The + 5 - 5 cancels out, so this CRC call takes the same bounds as the one in
                ' later frames.
                dataArray = utility.GetBytes(2, utility.GetCRC16(Frame, JsUSBHeaderLen, JsUSBHeaderLen + frameDataLen + 5 - 5), True)

            Else

                dataArray = utility.GetBytes(2, frameDataLen, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.DataLen, 2)

                dataArray = utility.GetBytes(2, i, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Index, 2)

                dataArray = utility.GetBytes(2, numFrameTotali, True)
                Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)

                ' Later frames read the image at (i - 1) * JsUSBDataMaxLenght - 5, which undoes
                ' frame 1's 5-byte shift; in the example frame 2 copies bytes 45 to 94 and frame 3
                ' copies bytes 95 to 99.
                Array.Copy(datarow, (i - 1) * JsUSBDataMaxLenght - 5, Frame, JsUSBHeaderLen, frameDataLen)
                dataArray = utility.GetBytes(2, utility.GetCRC16(Frame, JsUSBHeaderLen, JsUSBHeaderLen + frameDataLen), True)

            End If
            ' Both branches leave the 2-byte CRC in dataArray, and it is written into the header's
            ' checksum field.
            Array.Copy(dataArray, 0, Frame, JsEnum.HeaderDataPositionIndex.CheckSum, 2)
            ListaComandi.Add(Frame)
        Next

        Return ListaComandi

    End Function

End Class
