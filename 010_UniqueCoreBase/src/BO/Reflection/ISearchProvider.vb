Namespace BO.Reflection

    ''' <summary>
    ''' An interface for communicating between different objects what type of data or DTO they represent
    ''' </summary>
    Public Interface ISearchProvider
        ''' <summary>
        ''' TargetDataType names the data or DTO type that this provider represents.
        ''' </summary>
        ReadOnly Property TargetDataType As Type
        Property DisplayName As String
    End Interface

End Namespace
