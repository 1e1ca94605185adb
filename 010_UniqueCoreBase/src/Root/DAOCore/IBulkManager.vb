' Bulk-inserts a DataTable, either without a connection argument or over a supplied SqlClient
' SqlConnection.
Namespace Root.DAOCore
Public Interface IBulkManager

    Sub ExecuteBulkInsert(ByVal dt As DataTable)
    Sub ExecuteBulkInsert(ByVal dt As DataTable, cnx As SqlClient.SqlConnection)

End Interface

End Namespace
