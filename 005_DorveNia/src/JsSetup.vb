''' <summary>
''' Declares an assembly-scoped class with no fields, methods or other members.
''' </summary>
Friend Class JsSetup

End Class
