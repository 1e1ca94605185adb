''' <summary>
''' Marker attribute with no members; its meaning depends on code that checks for it.
''' </summary>
Public Class DateSearchAttribute
    Inherits Attribute

End Class
