''' <summary>
''' An object which contains properties
''' </summary>
Public Interface IPropertyContainer
    ''' <summary>
    ''' Keyed by String. Key case-sensitivity depends on the dictionary the implementer returns.
    ''' </summary>
    ReadOnly Property Properties() As System.Collections.Generic.IDictionary(Of String, IPropertyMapper)
End Interface
