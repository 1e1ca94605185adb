' Bulk-copies every row of a DataTable into the database table that has the same name as the
' DataTable, using SqlBulkCopy. One overload opens a connection from the provider's database and
' disposes it when the copy ends. The other writes on a connection the caller has already opened
' and still owns.
Imports System.Data.SqlClient
Imports Unique.CoreBase.DTO

Namespace Root.DAOCore
    Class BaseBulkManager
        Implements IBulkManager

        Private m_dbProvider As IDBProvider

        Friend Sub New(p_dbProvider As IDBProvider)

            m_dbProvider = p_dbProvider

        End Sub

        Private ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database
            Get
                Return m_dbProvider.DB
            End Get
        End Property

        Public Sub ExecuteBulkInsert(dt As System.Data.DataTable) Implements IBulkManager.ExecuteBulkInsert

            ' The DirectCast needs the provider's database to create a SqlConnection; any other
            ' connection type throws InvalidCastException here.
            Using cnx As SqlConnection = DirectCast(DB.CreateConnection, SqlConnection)
                cnx.Open()
                ExecuteBulkInsert(dt, cnx)
            End Using

        End Sub

        Public Sub ExecuteBulkInsert(dt As DataTable, cnx As SqlConnection) Implements IBulkManager.ExecuteBulkInsert

            Using bulkCopy As New System.Data.SqlClient.SqlBulkCopy(cnx)
                ' The target table comes only from dt.TableName, so the DataTable must carry the
                ' destination table's name before this call.
                bulkCopy.DestinationTableName = dt.TableName
                bulkCopy.WriteToServer(dt)
            End Using

        End Sub

    End Class
End Namespace
