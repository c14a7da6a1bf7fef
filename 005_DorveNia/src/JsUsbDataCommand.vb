' Turns a command object's Code, SubCommand and Data into the list of fixed-size USB packets to
' send. GetComando rebuilds the list through Compose on every call and keeps it in Comando. Each
' packet gets its own header, with a 1-based index, the packet count, its own payload length and a
' CRC over that payload. The object's Index, TotalTransmission and Checksum properties are
' therefore not read here.
Imports System.Math
Public Class JsUsbDataCommand
    Inherits JsUsbDataPacket

    Private Comando As List(Of Byte())
    Public Property needResponse As Boolean = True
    Public Property Errore As ErrorBundle
    Public Property Status As Boolean = False

    Public Function GetComando() As List(Of Byte())
        Comando = Compose()
        Return Comando
    End Function

    Private Function Compose() As List(Of Byte())
        Dim Pacchetti As New List(Of Byte())
        Dim Index As Integer = 1
        Dim TotalTrasmissioni As Integer = 1
        Dim LunghezzaPacchetto As Integer = 0

        Dim Packet(Declaration.JsUSBCommandPacketLen - 1) As Byte
        Dim LastPakcet(Declaration.JsUSBCommandPacketLen - 1) As Byte


        ' A Code of 0 produces an empty list.
        If Me.Code > 0 Then
            'mando una trasmissione con dati.. suddivido in packetti se necessario!!
            TotalTrasmissioni = Floor(Me.DataLen / Declaration.JsUSBDataMaxLenght)
            If (TotalTrasmissioni * Declaration.JsUSBDataMaxLenght) < Me.DataLen Then TotalTrasmissioni += 1
            If TotalTrasmissioni > 0 Then
                For Indi As Integer = 1 To TotalTrasmissioni
                    Dim Buff(Declaration.JsUSBCommandPacketLen - 1) As Byte
                    Buff(JsEnum.HeaderDataPositionIndex.Code) = Me.Code
                    Array.Copy(utility.GetBytes(2, Indi, True), 0, Buff, JsEnum.HeaderDataPositionIndex.Index, 2)
                    Buff(JsEnum.HeaderDataPositionIndex.SubCommand) = Me.SubCommand
                    Array.Copy(utility.GetBytes(2, TotalTrasmissioni, True), 0, Buff, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)

                    If Indi < TotalTrasmissioni Then
                        LunghezzaPacchetto = Declaration.JsUSBDataMaxLenght
                    Else
                        ' The last packet takes the remainder, which is a full maximum when
                        ' DataLen is an exact multiple.
                        LunghezzaPacchetto = Me.DataLen - ((TotalTrasmissioni - 1) * Declaration.JsUSBDataMaxLenght)
                    End If

                    Array.Copy(utility.GetBytes(2, LunghezzaPacchetto, True), 0, Buff, JsEnum.HeaderDataPositionIndex.DataLen, 2)
                    'copio i dati
                    Array.Copy(Me.Data, (Indi - 1) * Declaration.JsUSBDataMaxLenght, Buff, Declaration.JsUSBHeaderLen, LunghezzaPacchetto)
                    'calcolo il check sum
                    Array.Copy(utility.GetBytes(2, utility.GetCRC16(Buff, Declaration.JsUSBHeaderLen, Declaration.JsUSBHeaderLen + LunghezzaPacchetto), True), 0, Buff, JsEnum.HeaderDataPositionIndex.CheckSum, 2)
                    Pacchetti.Add(Buff)
                Next
            Else
                'la trasmissione non contiene dati!!
                Dim Buff(Declaration.JsUSBCommandPacketLen - 1) As Byte
                Buff(JsEnum.HeaderDataPositionIndex.Code) = Me.Code
                Array.Copy(utility.GetBytes(2, 1, True), 0, Buff, JsEnum.HeaderDataPositionIndex.Index, 2)
                Buff(JsEnum.HeaderDataPositionIndex.SubCommand) = Me.SubCommand
                Array.Copy(utility.GetBytes(2, 1, True), 0, Buff, JsEnum.HeaderDataPositionIndex.Total_trasmission, 2)
                LunghezzaPacchetto = 0
                Array.Copy(utility.GetBytes(2, LunghezzaPacchetto, True), 0, Buff, JsEnum.HeaderDataPositionIndex.DataLen, 2)
                Pacchetti.Add(Buff)
            End If
        End If
        Return Pacchetti
    End Function
End Class
