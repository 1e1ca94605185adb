' Connection manager that records the SQL Server connection string it was created with. All
' connection and transaction handling comes from BaseConnectionManager.
Namespace Root.DAOCore
    Friend Class SqlServerConnectionManager
        Inherits BaseConnectionManager

        Private m_sqlConnectionString As String

        Friend Sub New(p_parent As BaseDAOManager, p_sqlConnectionString As String)
            MyBase.New(p_parent)
            m_sqlConnectionString = p_sqlConnectionString
        End Sub

    End Class
End Namespace
