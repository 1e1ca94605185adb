Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Search
Imports System.Data.Common
Imports System.Text


Namespace Root.DAOCore

    ''' <summary>
    ''' The builder adds raw SQL, parameter handling and execution on top of ICommandBuilderBase,
    ''' and reaches the DAO through IDAOProvider.
    ''' </summary>
    Public Interface ICommandBuilder
        Inherits ICommandBuilderBase
        Inherits IDAOProvider

        Sub Reset()

        Sub CreateRawSQLText(ByVal sqlText As String)
        ''' <summary>
        ''' Appends the text as it is, like AddRawSQLText: a table or field name, a keyword.
        ''' </summary>
        Sub Add(ByVal sqlText As String)

        ''' <summary>
        ''' resetAfterBuild defaults to True, so pass False to build the same text and parameters
        ''' again.
        ''' </summary>
        Function BuildDbCommand(Optional resetAfterBuild As Boolean = True) As DbCommand

        ReadOnly Property GetSqlQuery As String
        ReadOnly Property GetSqlWithParameters As String

        ReadOnly Property GetSqlForView As String

        Function GetStringBuilder() As StringBuilder

        ''' <summary>
        ''' The result is Integer?. With renameParameterIfDuplicate left True, a clashing
        ''' parameterName is meant to get a numbered name, as GetUnusedParameterName describes.
        ''' </summary>
        Overloads Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType, ByVal parameterName As String, ByVal SqlSimpleFunction As SimpleSqlFunctionType, Optional ByVal renameParameterIfDuplicate As Boolean = True) As Integer?
        Overloads Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType, ByVal parameterName As String, Optional ByVal renameParameterIfDuplicate As Boolean = True) As Integer?
        ''' <summary>
        ''' Append and AppendRaw return the builder, so calls can be chained.
        ''' </summary>
        Function Append(sqlTextWithParameters As String, ParamArray paramValues() As Object) As ICommandBuilderBase
        Function AppendRaw(ParamArray sqlText() As String) As ICommandBuilderBase
        ''' <summary>
        ''' Passes in a base parameter name, adds a number to the end or starts one if none exists for that base parameter name and returns the remaining parameter names
        ''' </summary>
        Function GetUnusedParameterName(ByVal baseParameterName As String) As String

        Function Execute() As Integer

        Function ExecuteScalar() As Object
        Function ExecuteScalar(Of T)() As T
    End Interface

End Namespace
