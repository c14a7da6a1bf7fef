''' <summary>
''' Data holder whose CodiceProfilo defaults to 4, with an empty Seriale and zeroed integer fields.
''' </summary>
Public Class Monouso
    Public Property CodiceProfilo As Integer = 4

#Region "Testata"
    Public Property Seriale As String = ""
#End Region

    Public Property CodiceGestore As Integer = 0
    Public Property BattuteDisponibili As Integer = 0
End Class
