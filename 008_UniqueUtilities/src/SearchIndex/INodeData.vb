Namespace SearchIndex
    ''' <summary>
    ''' A record held by the search index, identified by the text of its ID.
    ''' </summary>
    Public Interface INodeData
        Function IDToString() As String
    End Interface
End Namespace
