' Connection manager that wraps a caller's connection and optional transaction. Marking it
' external means disposing this manager leaves both to their owner.
Imports System.Data.Common

Namespace Root.DAOCore
    Friend Class ExistingConnectionManager
        Inherits BaseConnectionManager

        Private m_databaseSettingName As String


        Friend Sub New(p_parent As BaseDAOManager, p_connection As DbConnection, p_transaction As DbTransaction)
            MyBase.New(p_parent)
            UseExternalConnection = True
            Connection = p_connection
            Transaction = p_transaction

        End Sub

    End Class
End Namespace
