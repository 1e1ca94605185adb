' Creates general command builders, and insert builders tied to a table name; IConnectionManager
' and IDAOManager both inherit it.
Namespace Root.DAOCore
    Public Interface IBuilderProvider

        Function CreateCommandBuilder() As ICommandBuilder
        Function CreateInsertCommandBuilder(ByVal tableName As String) As IInsertCommandBuilder

    End Interface
End Namespace
