' Holds the configuration key name for the database type setting.
Namespace Root.DAOCore
    Friend Class ConfigurationConstants
        Public Const DbType As String = "DBType"
    End Class
End Namespace
