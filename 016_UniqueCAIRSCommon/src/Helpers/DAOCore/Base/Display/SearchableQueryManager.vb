' Builds database commands for a searchable query by wrapping the query's own SQL in an outer
' SELECT whose alias carries the search criteria, any summary grouping and the ordering. Both
' public entry points create a command builder from the query, initialize the query once, open the
' wrapper, let the query write its inner SQL, then close the wrapper, so the two wrapper calls
' must bracket BuildQuery. Load on demand applies only when the query supports it, is not
' searching on demand and is not a summary. It adds a row-numbered middle layer that returns one
' block of rows after a start record. The count path reuses the same steps to return a total row
' count.
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Settings.SearchPane
Imports Unique.CoreBase.Settings.SearchPane.PaneItems.ItemTranslateSchema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Helpers.DAOCore.Base.Display
  Public Class SearchableQueryManager

    Private m_query As ISearchableQuery

    ''' <summary>
    ''' Set after the first Initialize call so that building both the search command and the total
    ''' count with the same manager initializes the query only once.
    ''' </summary>
    Private m_isInitialized As Boolean

    Public Sub New(p_query As ISearchableQuery)
      Me.Query = p_query
      SetDefaultPropertyValues()
    End Sub

    ''' <summary>
    ''' These defaults become raw SQL aliases and a column name, so any replacement must be a valid
    ''' identifier for the target database.
    ''' </summary>
    Private Sub SetDefaultPropertyValues()
      Me.FinalQueryName = "FinalQuery"
      Me.LoadOnDemandQueryName = "LoadOnDemandQuery"
      Me.FnRowNumberForLoadOnDemand = "RowNumber"
    End Sub

    Private Property Query As ISearchableQuery
      Get
        Return m_query
      End Get
      Set(value As ISearchableQuery)
        m_query = value
      End Set
    End Property

    ''' <summary>
    ''' Creates the DBCommand for Search, including creating the Final Query 
    ''' Wrappers, and handling Summary Queries. Does not create Total Command.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuildCommandFromQuery() As DbCommand
      Dim cmd As ICommandBuilder = Me.Query.CreateCommandBuilder
      ' Runs after the builder is created but before any SQL is written, so the query is
      ' initialized before it builds its select list, sort list and criteria.
      Me.InitializeQuery()

      ' Build Prequery
      Me.BuildPreQueryFinalWrapper(cmd, False)


      ' Build Query - this may add Group By Clause if Summary
      Me.Query.BuildQuery(cmd)

      Me.BuildPostQueryFinalWrapper(cmd, False)

      ' Build Command
      Return cmd.BuildDbCommand(True)
    End Function


    ''' <summary>
    ''' Wraps the query as SELECT COUNT(*) AS Total FROM (inner) AS FinalQuery, plus the criteria,
    ''' and returns the scalar result, with 0 as the fallback passed to ConvHelper.TryInteger.
    ''' </summary>
    Public Function GetTotalRecords(daoManager As IDAOManager) As Integer
      Dim cmd As ICommandBuilder = Me.Query.CreateCommandBuilder
      Me.InitializeQuery()
      Me.BuildPreQueryFinalWrapper(cmd, True)

      Me.Query.BuildQuery(cmd)

      Me.BuildPostQueryFinalWrapper(cmd, True)

      ' The Using block disposes the command once the scalar has been read.
      Using dbCmd As DbCommand = cmd.BuildDbCommand(True)
        Return ConvHelper.TryInteger(daoManager.ExecutionManager.ExecuteScalar(dbCmd), 0)
      End Using
    End Function

    ''' <summary>
    ''' Returns true if the Search is a Summary Search (for now)
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property HasSummary As Boolean
      Get
        ' A query with no summary settings counts as not summarised.
        If Query.SummaryInfo Is Nothing Then Return False
        Return Query.SummaryInfo.HasSummary
      End Get
    End Property


    Private Sub InitializeQuery()
      If m_isInitialized Then Return

      Me.Query.Initialize()

      m_isInitialized = True
    End Sub

    ''' <summary>
    ''' Writes everything up to the opening parenthesis of the inner query, and
    ''' BuildPostQueryFinalWrapper must later close every parenthesis opened here.
    ''' </summary>
    Private Sub BuildPreQueryFinalWrapper(sqlBuilder As ICommandBuilder, forCount As Boolean)
      Dim lstSelect As List(Of ISelectField) = Me.GetFinalSelectList(sqlBuilder)

      If forCount Then
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddAggregateField("*", SQLAggregateFunction.Count, "Total", False, False)
      Else
        sqlBuilder.AddSelectClauseWithFieldList(lstSelect, False)

        If UseLoadOnDemand Then
          ' Add inner SELECT required for load on demand
          sqlBuilder.AddFromClause()
          sqlBuilder.AddLineFeed()
          sqlBuilder.AddRawSQLText("(")

          sqlBuilder.AddSelectClause()
          ' Example: with start record 100 and block size 50, TOP 150 rows are numbered, and the
          ' outer WHERE RowNumber > 100 keeps rows 101 to 150.
          sqlBuilder.AddTopClause(Query.LoadOnDemandStartRecord + Me.LoadOnDemandBlockSize)
          ' The row number is computed over the query's sort list, which is why the load-on-demand
          ' path later adds no ORDER BY of its own.
          sqlBuilder.AddRowNumber(Me.Query.GetSortList(sqlBuilder), Me.FnRowNumberForLoadOnDemand)
          sqlBuilder.AddLineFeed()

          sqlBuilder.AddSelectClauseWithFieldList(lstSelect, True)

        End If
      End If

      sqlBuilder.AddFromClause()
      sqlBuilder.AddLineFeed()
      sqlBuilder.AddRawSQLText(" (")
    End Sub

    ''' <summary>
    ''' An override on the query wins; otherwise the query's block size is used, which
    ''' UpdateLoadOnDemandBlockSize has set to 50 if it was empty.
    ''' </summary>
    Private ReadOnly Property LoadOnDemandBlockSize As Integer
      Get
        Me.UpdateLoadOnDemandBlockSize()

        If Me.Query.LoadOnDemandBlockSizeOverride.HasValue Then
          Return Me.Query.LoadOnDemandBlockSizeOverride.Value
        Else
          Return Query.LoadOnDemandBlockSize.Value
        End If
      End Get
    End Property


    ''' <summary>
    ''' Updates the LoadOnDemandBlockSize to be the default display value if it has not previously been set;
    ''' this value must be set for LoadOnDemandBlockSizeOverride and LoadOnDemandBlockSize report settings to work
    ''' APPLICABLE ONLY IF Query.SupportsLoadOnDemand = True
    ''' </summary>
    Private Sub UpdateLoadOnDemandBlockSize()
      ' Fills the block size only when the query has none, so a value set earlier by the caller is
      ' kept.
      If Not Me.Query.LoadOnDemandBlockSize.HasValue Then

        ' this sets the maximum number of records to return in the block;  we can only get here if user clicked on the text area
        '   and scrolls down to the end of the list, so theoretically this value shouldn't need to be large to avoid
        '   a sluggish UI experience
        Me.Query.LoadOnDemandBlockSize = 50

      End If
    End Sub

    ''' <summary>
    ''' Reading this property can also set the query's block size as a side effect, through
    ''' UpdateLoadOnDemandBlockSize.
    ''' </summary>
    Public ReadOnly Property UseLoadOnDemand As Boolean
      Get
        ' Summary search does not use LOD
        If HasSummary Then Return False

        ' Ensure that these values are properly initialized
        If Query.SupportsLoadOnDemand Then Me.UpdateLoadOnDemandBlockSize()

        Return Query.SupportsLoadOnDemand AndAlso Not Query.UseSearchOnDemand

      End Get


    End Property


    ''' <summary>
    ''' A summary selects the grouped fields and the count from SummaryInfo, not the query's own
    ''' display list.
    ''' </summary>
    Private Function GetFinalSelectList(sqlBuilder As ICommandBuilder) As List(Of ISelectField)
      If Me.HasSummary Then
        Return Me.Query.SummaryInfo.SelectFieldList
      Else
        Return Me.Query.GetFinalSelectList(sqlBuilder)
      End If
    End Function

    ''' <summary>
    ''' Closes the inner query and names its alias. In the load-on-demand case it also closes the
    ''' middle row-numbered SELECT and filters it by row number. Otherwise it adds the ordering.
    ''' </summary>
    Private Sub BuildPostQueryFinalWrapper(sqlBuilder As ICommandBuilder, forCount As Boolean)
      sqlBuilder.AddLineFeed()
      sqlBuilder.AddRawSQLText(") AS ")

      Dim bAddingOrder As Boolean = False

      ' The count path never uses load on demand, so the total covers every matching row, not just
      ' one block.
      If Not forCount AndAlso UseLoadOnDemand Then
        ' Use Subquery with RowNumber
        sqlBuilder.AddRawSQLText(Me.LoadOnDemandQueryName)
        BuildPostQueryFinalWrapper_AddSearchCriteria(sqlBuilder, Me.LoadOnDemandQueryName)
        sqlBuilder.AddRawSQLText(") AS ")
        sqlBuilder.AddRawSQLText(Me.FinalQueryName)

        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Me.FnRowNumberForLoadOnDemand, ">", Me.Query.LoadOnDemandStartRecord, DbType.Int32)
      Else
        sqlBuilder.AddRawSQLText(Me.FinalQueryName)
        BuildPostQueryFinalWrapper_AddSearchCriteria(sqlBuilder, Me.FinalQueryName)
        bAddingOrder = True
      End If

      ' UseLoadOnDemand is false for summaries, so grouping is only ever added in the FinalQuery
      ' branch.
      If Me.HasSummary Then
        sqlBuilder.AddGroupByClauseWithFieldList(Me.GetFinalSelectList(sqlBuilder))
      End If

      If bAddingOrder Then Me.BuildPostQueryFinalWrapper_AddOrderBy(sqlBuilder, forCount)
    End Sub


    ''' <summary>
    ''' Criteria are qualified with the given alias, so they match the inner layer they filter.
    ''' </summary>
    Private Sub BuildPostQueryFinalWrapper_AddSearchCriteria(sqlBuilder As ICommandBuilder, tableAlias As String)
      Dim bAddedItems As Boolean = Query.AddSearchCriteria(sqlBuilder, tableAlias)

      If HasSummary Then
        ' GroupBySearch is no longer applicable after Summary introduced

      Else
        ' When the query has summary settings but no summary was requested, any group-by values
        ' are applied as extra filters instead.
        If Me.Query.SummaryInfo IsNot Nothing Then
          Dim grp As Unique.Utilities.Search.Group = Me.Query.SummaryInfo.GetGroupBySearch
          If grp.HasItems Then
            Dim kwd As Unique.Utilities.Search.Keyword
            ' AND joins the group-by filters onto the query's own criteria; WHERE starts the
            ' clause when the query added none.
            If bAddedItems Then
              kwd = Search.Keyword.AndKeyword
            Else
              kwd = Search.Keyword.WhereKeyword
            End If
            sqlBuilder.AddSearchClauseFromSearchGroup(grp, kwd)
          End If
        End If
      End If

    End Sub

    Private Sub BuildPostQueryFinalWrapper_AddOrderBy(sqlBuilder As ICommandBuilder, forCount As Boolean)
      ' ORDER BY is skipped for the count, where it adds nothing to the total.
      If forCount Then Return
      ' Add Order By
      Dim lstSort As List(Of SortItem) = Me.GetSortList(sqlBuilder)
      sqlBuilder.AddOrderByFromSortList(lstSort)
    End Sub

    ''' <summary>
    ''' For summaries, sort items are kept only if they name an output column of the summary select.
    ''' Every non-aggregate field is then added as a sort key, so grouped rows come out ordered by
    ''' their group values.
    ''' </summary>
    Private Function GetSortList(sqlBuilder As ICommandBuilder) As List(Of SortItem)
      Dim lstSort As List(Of SortItem) = Query.GetSortList(sqlBuilder)
      If Me.HasSummary Then
        ' Group by available fields only
        Dim lstFields As List(Of ISelectField) = Me.GetFinalSelectList(sqlBuilder)
        ' clear out non-available fields
        ' cycle backwards
        For idx As Integer = lstSort.Count - 1 To 0 Step -1
          ' The loop runs backwards so that removing an item does not shift the indexes still to
          ' be visited.
          Dim s As SortItem = lstSort(idx)
          ' Despite its name, this flag is true when the sort field is found in the select list,
          ' and the item is kept in that case.
          Dim blnRemoved As Boolean = False
          For Each t As ISelectField In lstFields
            If t.NameAs = s.FieldName Then
              blnRemoved = True
              Exit For
            End If
          Next
          If Not blnRemoved Then
            lstSort.Remove(s)
          End If
        Next

        ' Add all non-aggregate fields

        For Each s As ISelectField In lstFields
          ' Aggregate columns such as the count are left out of the appended sort keys.
          If s.AggregateType = SQLAggregateFunction.None Then
            lstSort.Add(New SortItem(s.FieldExpression))
          End If
        Next
      End If
      Return lstSort
    End Function

    Private Function CreateSearchGroupFromText(userSearchText As String, lstDisplay As List(Of IDisplayField)) As Unique.Utilities.Search.Group
      ' A lone equals sign or an empty string gives no search group; in Visual Basic a Nothing
      ' string also compares equal to String.Empty.
      If userSearchText = "=" Then Return Nothing
      If userSearchText = String.Empty Then Return Nothing

      Dim parser As New UserSearchTextParser
      ' The parser builds a schema table from the display fields and parses the user's text
      ' against it.
      Dim dt As DataTable = parser.GetSchemaTableFromDisplayList(lstDisplay)
      Return parser.BuildCustomSearchGroup(userSearchText, dt)

    End Function

    ''' <summary>
    ''' The user's text is merged into the master search only when parsing yields a group with at
    ''' least one item; otherwise the master search is left unchanged.
    ''' </summary>
    Public Sub AddUserSearchGroupIfApplicable(masterSearch As Unique.Utilities.Search.Group, userSearchText As String, lstDisplay As List(Of IDisplayField))

      Dim bHasSearch As Boolean = False

      Dim grpUserSearch As Unique.Utilities.Search.Group = Me.CreateSearchGroupFromText(userSearchText, lstDisplay)

      If grpUserSearch IsNot Nothing Then
        bHasSearch = grpUserSearch.HasItems
      End If

      If bHasSearch Then
        masterSearch.AddGroupToSearch(grpUserSearch)
      End If
    End Sub

    ''' <summary>
    ''' Fields
    ''' </summary>
    ''' <remarks></remarks>
    Private m_finalQueryName As String
    Private m_loadOnDemandQueryName As String
    Private m_FnRowNumberForLoadOnDemand As String

    Public Property FinalQueryName As String
      Get
        Return m_finalQueryName
      End Get
      Set(value As String)
        m_finalQueryName = value
      End Set
    End Property

    Public Property LoadOnDemandQueryName As String
      Get
        Return m_loadOnDemandQueryName
      End Get
      Set(value As String)
        m_loadOnDemandQueryName = value
      End Set
    End Property

    Public Property FnRowNumberForLoadOnDemand As String
      Get
        Return m_FnRowNumberForLoadOnDemand
      End Get
      Set(value As String)
        m_FnRowNumberForLoadOnDemand = value
      End Set
    End Property

  End Class
End Namespace
