' Runs a grouped aggregate query through StandardLoadByCriteria; each constructor only forwards to
' the base. The override emits the clauses in SQL order: select, from, where, group by, order by.
' The same SelectClauseDefaultList feeds both the SELECT and the GROUP BY, so it must be filled
' before the command runs.
Imports Unique.CoreBase.DTO

Namespace Root.DAOCore.DAODataCommand

  Public Class StandardLoadAggregateByCriteria(Of DTOType As {IDTOBase, New})
    Inherits StandardLoadByCriteria(Of DTOType)

    Public Sub New()
      MyBase.New()
    End Sub

    Public Sub New(p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(p_queryInfo)
    End Sub

    Public Sub New(e As ArgsBaseDataCommand,
                   p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(e, p_queryInfo)
    End Sub

    Public Sub New(cnx As IConnectionManager, p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(cnx, p_queryInfo)
    End Sub

    Public Sub New(manager As IDAOManager, p_queryInfo As ArgsBaseQueryInfo)
      MyBase.New(manager, p_queryInfo)
    End Sub

    Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)

      sqlBuilder.AddSelectClauseWithFieldList(QueryInfo.SelectClauseDefaultList, False)

      sqlBuilder.AddFromClause()
      ' The table or view name is appended as raw text straight after FROM.
      sqlBuilder.AddRawSQLText(Me.TableOrViewName())

      ' Adds nothing when the search group is null or has no items, leaving the query unfiltered.
      QueryInfo.AddSearchGroupIfNotEmpty(sqlBuilder, Utilities.Search.Keyword.AndKeyword)

      'NOTE: FOR AGGREGATE QUERY, USE THE GROUP BY LIST
      sqlBuilder.AddGroupByClauseWithFieldList(QueryInfo.SelectClauseDefaultList)

      sqlBuilder.AddOrderByFromSortList(QueryInfo.OrderByDefaultList)
    End Sub

  End Class

End Namespace
