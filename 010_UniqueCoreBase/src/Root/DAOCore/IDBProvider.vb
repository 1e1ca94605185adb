Namespace Root.DAOCore
    ''' <summary>
    ''' Gives the command builders and the execution, fill and bulk managers the Enterprise Library
    ''' database they create connections, commands and adapters from.
    ''' </summary>
    Friend Interface IDBProvider
        ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database
    End Interface
End Namespace
