' Exposes an IExecutionManager and shortcut Execute and ExecuteScalar(Of T) overloads, for
' builders or for SQL text with string parameters. IConnectionManager and IDAOManager inherit it.
Imports System.Data.Common

Namespace Root.DAOCore
Public Interface IExecutionProvider
    ReadOnly Property ExecutionManager As IExecutionManager

    'Basic SQL Builder Methods
    Function Execute(sqlBuilder As ICommandBuilder) As Integer
    Function Execute(sqlText As String, ParamArray queryParams() As String) As Integer

    Function ExecuteScalar(Of T)(ByVal sqlBuilder As ICommandBuilder) As T
    Function ExecuteScalar(Of T)(ByVal sqlText As String, ParamArray queryParams() As String) As T

End Interface
End Namespace
