Namespace Root.DAOCore
    ''' <summary>
    ''' One piece of a BOCommandBuilder query: raw text, a parameter, an expression, a search item
    ''' or a search group. ToString gives the piece's text.
    ''' </summary>
    Friend Interface ISQLElement
    End Interface
End Namespace
