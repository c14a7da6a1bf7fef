''' <summary>
''' A new instance inherits profile code 1 from BaseTag.
''' </summary>
Public Class TagOperatore
    Inherits BaseTag

    Public Property Valorechiave As Integer


End Class

''' <summary>
''' Profile code of an operator tag.
''' </summary>
Public Enum TagType
    TagOperatore = 3
End Enum
