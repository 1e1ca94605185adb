' Counts the rows a DTO query matches. The command selects COUNT(*) as TotalRecords from the DTO's
' table or view, with the same search-group WHERE clause StandardPagedQuery builds. Given the same
' QueryInfo, it therefore counts the rows that the paged query numbers.
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.CoreBase.DAO

Namespace Root.DAOCore.DAODataCommand
    Public Class StandardTotalQuery(Of DTOType As {New, IDTOBase})
        Inherits BaseManagedQuery(Of DTOType)

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand, p_queryInfo As ArgsBaseQueryInfo)
            MyBase.New(e, p_queryInfo)
            Me.InitProperties()
        End Sub

        Public Sub New(cnx As IConnectionManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
        End Sub

        Public Sub New(manager As IDAOManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
        End Sub

        ''' <summary>
        ''' Overrides the BaseCommand hook, so it already runs during base construction and builds
        ''' the command. Constructors that call it again rebuild the command, and InitCommand
        ''' disposes the first one.
        ''' </summary>
        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()
            Me.InitCommand()
        End Sub
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            Me.ConfigureBuilder_AddSelectClause(sqlBuilder)
            Me.ConfigureBuilder_AddFromClause(sqlBuilder)
            Me.ConfigureBuilder_AddSearch(sqlBuilder)
        End Sub

        Protected Sub ConfigureBuilder_AddSelectClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddAggregateField("*", SQLAggregateFunction.Count, "TotalRecords", False, False)
        End Sub
        Protected Overridable Sub ConfigureBuilder_AddFromClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(TableOrViewName())
        End Sub


        Protected Overridable Function ConfigureBuilder_AddSearch(sqlBuilder As ICommandBuilder) As Boolean
            Return Me.QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Search.Keyword.Where)
        End Function

        Public Function LoadTotalRecordCount() As Long
            ' CLng converts the scalar from the single TotalRecords column to Long.
            Return CLng(Me.DAOManager.ExecutionManager.ExecuteScalar(Me.m_dbCommand))
        End Function
    End Class
End Namespace
