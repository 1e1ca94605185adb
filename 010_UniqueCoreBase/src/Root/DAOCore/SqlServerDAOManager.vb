' Builds the base manager on an Enterprise Library SqlDatabase for the given connection string and
' keeps that same string, so each connection manager that NewConnectionManager returns is opened
' against the same database. GetDBType reports SQL Server.
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql
Imports Unique.Utilities

Namespace Root.DAOCore
    ''' <summary>
    ''' A DAO manager for the SQL Server database of a given connection string.
    ''' </summary>
    Friend Class SqlServerDAOManager
        Inherits BaseDAOManager

        Private m_sqlConnectionString As String

        Friend Sub New(p_sqlConnectionString As String)
            MyBase.New(New SqlDatabase(p_sqlConnectionString))
            m_sqlConnectionString = p_sqlConnectionString
        End Sub

        Public Overrides Function GetDBType() As DBField.EnumDBType
            Return DBField.EnumDBType.SQLServer
        End Function

        Protected Overrides Function NewConnectionManager() As BaseConnectionManager
            Return New SqlServerConnectionManager(Me, m_sqlConnectionString)
        End Function

    End Class
End Namespace
