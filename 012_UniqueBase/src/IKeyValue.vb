''' <summary>
''' A key with its display value, as held by dropdown entries and translated properties.
''' </summary>
Public Interface IKeyValue

    Property [Key]() As Object
    Property [Value]() As Object

End Interface
