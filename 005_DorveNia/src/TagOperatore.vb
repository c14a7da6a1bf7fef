''' <summary>
''' A new instance inherits profile code 1 from BaseTag.
''' </summary>
Public Class TagOperatore
    Inherits BaseTag

    Public Property Valorechiave As Integer


End Class
