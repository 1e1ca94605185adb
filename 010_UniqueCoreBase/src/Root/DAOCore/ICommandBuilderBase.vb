' Declares the SQL-building vocabulary: raw text, keywords, clauses, joins, select-field lists,
' aggregates, parameters and search-group predicates. ICommandBuilder inherits it and adds reset,
' command building and execution. Its Append and AppendRaw return this interface, so calls can be
' chained. Most members are Subs, each named for one clause or fragment. The Functions return
' other things. The AddSQL expression family returns a nullable Integer and AddSQLParameter a
' plain Integer. The WHERE search-group member and GROUP BY field-list member return a Boolean.
' ReturnSqlTopStatement returns a String, and ParseOrderByClause returns a SortItem list.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Search
Imports System.Data.Common


Namespace Root.DAOCore

    Public Interface ICommandBuilderBase

        Sub AddCommaToSQLText()

        Sub AddRawSQLText(ByVal sqlText As String)
        Sub AddLineFeed()
        Sub AddSearchClauseKeyword(ByVal whichKeyword As Utilities.Search.Keyword)
        Sub AddSearchGroup(ByVal searchGroup As Group)
        Sub AddSqlTopStatement(ByVal recordCount As Integer)
        ''' <summary>
        ''' One of three AddSQLExpression overloads here, alongside the search-Item form and a form
        ''' whose DbType is taken from the value. ICommandBuilder adds overloads taking a parameter
        ''' name, an optional simple SQL function and a duplicate-rename flag.
        ''' </summary>
        Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer?
        Function AddSQLExpression(ByVal searchItem As Item) As Integer?
        ''' <summary>
        ''' The parameter's DbType follows the value's type (DBTypeConverter.ConvertToDbType): an
        ''' enum value gives its underlying integer type, a Guid gives Guid; Nothing and DBNull give
        ''' Object.
        ''' </summary>
        Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object) As Integer?
        ''' <summary>
        ''' Takes the same arguments as the explicit-DbType AddSQLExpression. AddSQLNullExpression,
        ''' by contrast, takes no value or DbType at all.
        ''' </summary>
        Function AddSQLValueOrNullExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer?

        Function AddSQLSetExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer?
        Sub AddSQLNullExpression(ByVal fieldName As String, ByVal [operator] As String)
        ''' <summary>
        ''' Returns a plain Integer, while the expression members declare a nullable Integer result.
        ''' </summary>
        Function AddSQLParameter(ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer


        ''' <summary>
        ''' p_addWhereClause is optional and defaults to True. AddHavingClauseFromSearchGroup
        ''' mirrors it for HAVING but returns nothing.
        ''' </summary>
        Function AddWhereClauseFromSearchGroup(ByVal searchGroup As Group, Optional p_addWhereClause As Boolean = True) As Boolean
        ''' <summary>
        ''' The caller passes the keyword to put before the group explicitly. The WHERE and HAVING
        ''' variants fix that keyword by their names instead.
        ''' </summary>
        Sub AddSearchClauseFromSearchGroup(ByVal searchGroup As Group, ByVal searchKeywordPrefix As Utilities.Search.Keyword)

        ''' <summary>
        ''' Gives the TOP text back as a String. AddSqlTopStatement and AddTopClause take a count
        ''' and return nothing, and only AddTopClause has a default count.
        ''' </summary>
        Function ReturnSqlTopStatement(ByVal recordCount As Integer) As String

        Sub AddAggregateFieldWithoutRename(ByVal fieldName As String, ByVal sqlFunction As Utilities.SQLAggregateFunction)
        Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As Utilities.SQLAggregateFunction)
        ''' <summary>
        ''' asNewName, round and skipNameAs line up with ISelectField's NameAs, Round and
        ''' SkipNameAs. round and skipNameAs both default to False.
        ''' </summary>
        Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As Utilities.SQLAggregateFunction, ByVal asNewName As String, Optional ByVal round As Boolean = False, Optional skipNameAs As Boolean = False)
        Sub AddFieldAsNewName(ByVal fieldName As String, ByVal newName As String)
        Sub AddNoLock()
        Sub AddWhereClause()
        Sub AddAndClause()
        Sub AddOrClause()
        Sub AddFromClause()
        Sub AddFromClause(ByVal tableOrViewName As String)
        Sub AddSelectClause()
        Sub AddSelectAllFromTable(ByVal tableOrViewName As String)
        Sub AddOrderByClause()
        Sub AddOrderByFromSortList(ByVal lstOrderBy As List(Of DAODataCommand.SortItem))
        ''' <summary>
        ''' alreadyAddedItems is optional and defaults to False in both field-list select members.
        ''' </summary>
        Sub AddSelectClauseWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField), Optional alreadyAddedItems As Boolean = False)
        Sub AddSelectFromTableWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField), ByVal tableName As String, Optional alreadyAddedItems As Boolean = False)
        Sub AddFieldsForSelectClause(ByVal lstSelect As List(Of DAODataCommand.ISelectField))
        Sub AddSelectField(ByVal field As DAODataCommand.ISelectField)
        Sub AddGroupByClause()
        ''' <summary>
        ''' Unlike the parameterless AddGroupByClause, this member takes the select-field list and
        ''' returns a Boolean.
        ''' </summary>
        Function AddGroupByClauseWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField)) As Boolean
        Sub AddCrossApplyClause()
        Sub AddOuterApplyClause()
        Sub AddSetClause()
        ''' <summary>
        ''' With no count the clause is TOP (1).
        ''' </summary>
        Sub AddTopClause(Optional ByVal count As Integer = 1)
        Sub AddUpdateClause()
        Sub AddPivotClause()
        Sub AddHavingClause()
        Sub AddHavingClauseFromSearchGroup(ByVal searchGroup As Group, Optional p_addHavingByClause As Boolean = True)
        Sub AddCompareFieldExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String)
        Sub AddCompareFieldOrNullExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String)
        Sub AddCompareDifferentTableSameFieldExpression(ByVal firstTableName As String, ByVal secondTableName As String, ByVal fieldName As String, ByVal compareOperator As String)
        ''' <summary>
        ''' Produces the SortItem list that AddOrderByFromSortList and both AddRowNumber overloads
        ''' take.
        ''' </summary>
        Function ParseOrderByClause(ByVal orderByClause As String) As List(Of DAODataCommand.SortItem)
        Sub AddRowNumber(ByVal lstOrderBy As List(Of DAODataCommand.SortItem), ByVal nameAs As String)
        ''' <summary>
        ''' The partition list holds plain strings, while the ordering list holds SortItem values.
        ''' </summary>
        Sub AddRowNumber(ByVal lstPartitionBy As List(Of String), ByVal lstOrderBy As List(Of DAODataCommand.SortItem), ByVal nameAs As String)
        ''' <summary>
        ''' includeFirstTable controls whether firstTable is written into the join; left out, it is written when the join follows FROM.
        ''' secondTableNewName renames the joined table.
        ''' </summary>
        Sub AddInnerJoin(ByVal firstTable As String, ByVal firstField As String, _
                    ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional useNoLock As Boolean = False)
        ''' <summary>
        ''' Left joins share the inner join's optional arguments. includeFirstTable is a nullable
        ''' Boolean that defaults to Nothing, and useNoLock defaults to False.
        ''' </summary>
        Sub AddLeftOuterJoin(ByVal firstTable As String, ByVal firstField As String, _
                    ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional useNoLock As Boolean = False)
        ''' <summary>
        ''' Right and full outer joins differ from inner and left joins. includeFirstTable is a
        ''' required, non-nullable Boolean, and there is no useNoLock argument, so callers must
        ''' always state whether the first table is written.
        ''' </summary>
        Sub AddRightOuterJoin(ByVal firstTable As String, ByVal firstField As String, _
                    ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing)
        Sub AddFullOuterJoin(ByVal firstTable As String, ByVal firstField As String, _
                    ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing)

        ''' <summary>
        ''' Read-only count of the builder's parameters, exposed beside AddSQLParameter.
        ''' </summary>
        ReadOnly Property ParameterCount As Integer

    End Interface

End Namespace
