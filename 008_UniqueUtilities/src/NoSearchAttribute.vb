''' <summary>
''' Empty marker attribute; any effect comes from code that looks for it.
''' </summary>
Public Class NoSearchAttribute
    Inherits Attribute

End Class
