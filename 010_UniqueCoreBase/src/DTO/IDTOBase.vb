Namespace DTO
    ''' <summary>
    ''' Marks a transfer object: a class whose properties map to the columns of a table or view.
    ''' </summary>
    Public Interface IDTOBase
    End Interface
End Namespace
