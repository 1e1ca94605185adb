Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql
Imports Unique.Utilities

Namespace Root.DAOCore
    ''' <summary>
    ''' A DAO manager over a connection, and optional transaction, that the caller owns. Its
    ''' connection managers use them and leave them open.
    ''' </summary>
    Friend Class ExistingDAOManager
        Inherits BaseDAOManager

        Private m_connection As DbConnection
        Private m_transaction As DbTransaction

        Friend Sub New(p_connection As DbConnection, p_transaction As DbTransaction)
            MyBase.New(New SqlDatabase(p_connection.ConnectionString))
            m_connection = p_connection
            m_transaction = p_transaction
        End Sub

        Public Overrides Function GetDBType() As DBField.EnumDBType
            Return DBField.EnumDBType.SQLServer
        End Function

        Protected Overrides Function NewConnectionManager() As BaseConnectionManager
            Return New ExistingConnectionManager(Me, m_connection, m_transaction)
        End Function

    End Class
End Namespace
