Namespace Root.Interfaces

    ''' <summary>
    ''' Marks an object that a UI control binds to as its data source.
    ''' </summary>
    Public Interface ICoreDataSource

    End Interface

End Namespace
