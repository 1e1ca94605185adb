Namespace SearchIndex
    Public Class NodeDataWithID(Of IDType)
        Implements INodeData

        Public Property ID() As IDType
        ''' <summary>
        ''' Serves as INodeData.IDToString, returning the wrapped ID's own ToString text.
        ''' </summary>
        Public Overrides Function ToString() As String Implements INodeData.IDToString
            Return Me.ID.ToString
        End Function
    End Class

End Namespace
