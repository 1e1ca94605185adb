Imports Unique.Utilities

Namespace Root.DAOCore.DAODataCommand
    ''' <summary>
    ''' Search criteria that also carry the query's default order, select list and read options.
    ''' </summary>
    Public Interface IQueryInfo
        Inherits Utilities.Search.ISearchCriteria

        Property OrderByDefaultList() As List(Of SortItem)
        Property SelectClauseDefaultList As List(Of ISelectField)
        Property SearchGroup() As Utilities.Search.Group
        Property IsDirectQuery() As Boolean
        Property UseNoLock As Boolean
        Function AddSearchGroupIfNotEmpty(sqlBuilder As ICommandBuilder, logicalOperator As Utilities.Search.Keyword) As Boolean
    End Interface
End Namespace
