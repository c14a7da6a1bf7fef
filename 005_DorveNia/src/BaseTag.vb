''' <summary>
''' Holds a tag's data and exposes its profile code and card serial through ITagGeneric; a new
''' instance starts with profile code 1 and card serial 0.
''' </summary>
Public Class BaseTag
    Implements ITagGeneric

    Public Property CodiceProfilo As Integer Implements ITagGeneric.CodiceProfilo
    Public Property SerialeCard As Long Implements ITagGeneric.SerialeCard
    Public Property GruppoChiave As Integer
    Public Property CodiceGestoreChiave As Long
    Public Property FlagChiave As Byte
    Public Property Seriale As Integer
    Public Property Decimali As Integer

    Public Sub New()
        CodiceProfilo = 1
        SerialeCard = 0
    End Sub
End Class
