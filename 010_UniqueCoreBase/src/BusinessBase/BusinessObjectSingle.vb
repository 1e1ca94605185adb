Namespace BusinessBase
    ''' <summary>
    ''' One business object; BusinessObjectList holds them and binds to their public properties.
    ''' </summary>
    Public MustInherit Class BusinessObjectSingle
    End Class
End Namespace
