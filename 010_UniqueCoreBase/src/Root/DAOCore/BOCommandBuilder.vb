' Builds a SQL command as an ordered list of elements. Keywords, identifiers and other raw text
' collect in a StringBuilder until a parameter, expression, search item or search group is added.
' At that point the pending text is flushed into LstElement as a text element, and the new element
' is appended after it. The clause helpers are thin wrappers over AddRawSQLText, and the select,
' GROUP BY, ORDER BY, ROW_NUMBER and join helpers are composed from them. Nothing is reordered, so
' callers must emit pieces in SQL order. The integer indices returned by the adding methods are
' positions in LstElement, counting text elements as well.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.Constants
Imports Unique.Utilities.SQLLiterals
Namespace Root.DAOCore

    <Serializable> _
    Public Class BOCommandBuilder : Implements ICommandBuilderBase
        ''' <summary>
        ''' Holds raw text not yet flushed into LstElement; FinalizeCurrentText replaces it with a
        ''' fresh instance each time it flushes.
        ''' </summary>
        Private m_sqlBuilder As StringBuilder
        ''' <summary>
        ''' Ordered text and parameter-bearing elements that together make up the command; Friend so
        ''' other code in the assembly can walk it.
        ''' </summary>
        Friend LstElement As List(Of ISQLElement)

        Public Sub New()
            Reset()
        End Sub

		''' <summary>
		''' Counts every element in LstElement, including plain text chunks, not only parameters.
		''' </summary>
		Public ReadOnly Property ParameterCount() As Integer Implements ICommandBuilderBase.ParameterCount
			Get
				Return LstElement.Count
			End Get
		End Property


		''' <summary>
		''' Called only from the constructor; starts with an empty buffer and an empty element list.
		''' </summary>
		Private Sub Reset()
			m_sqlBuilder = New StringBuilder
			LstElement = New List(Of ISQLElement)
        End Sub

        ''' <summary>
        ''' Raw text is appended verbatim with no quoting or spacing, so callers supply their own
        ''' separators.
        ''' </summary>
        Public Sub AddRawSQLText(ByVal sqlText As String) Implements ICommandBuilderBase.AddRawSQLText
            m_sqlBuilder.Append(sqlText)
        End Sub

        Public Sub AddLineFeed() Implements ICommandBuilderBase.AddLineFeed
            m_sqlBuilder.Append(ControlChars.NewLine)
        End Sub


		Public Sub AddCommaToSQLText() Implements ICommandBuilderBase.AddCommaToSQLText
			m_sqlBuilder.Append(","c)
		End Sub

		Public Sub AddSqlTopStatement(ByVal recordCount As Integer) Implements ICommandBuilderBase.AddSqlTopStatement
			AddRawSQLText(ReturnSqlTopStatement(recordCount))
		End Sub

		''' <summary>
		''' Example: 10 gives " TOP (10) ", padded on both sides so it can sit between SELECT and
		''' the field list.
		''' </summary>
		Public Function ReturnSqlTopStatement(ByVal recordCount As Integer) As String Implements ICommandBuilderBase.ReturnSqlTopStatement
			Return " TOP (" & recordCount & ") "
		End Function
		''' <summary>
		''' Flushes pending text first, so the returned index is that of the new expression element.
		''' Example: with pending " WHERE " on an empty list, the text goes to index 0 and the
		''' expression to index 1, so 1 is returned.
		''' </summary>
		Public Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLExpression
			Dim element As ISQLElement = New SQLExpressionElement(fieldName, [operator], parameterValue, parameterDataType)
            FinalizeThenAddElement(element)

            Return LstElement.Count - 1
        End Function

		''' <summary>
		''' Infers the DbType from the value's runtime type through DBTypeConverter; a Nothing value
		''' has no type to inspect and falls back to DbType.Object.
		''' </summary>
		Public Function AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object) As Integer? Implements ICommandBuilderBase.AddSQLExpression
			Return AddSQLExpression(fieldName, [operator], parameterValue, If(parameterValue Is Nothing, DbType.Object, Utilities.Search.DBTypeConverter.ConvertToDbType(parameterValue.GetType())))
		End Function
		''' <summary>
		''' The search item is wrapped whole as one element; its rendering is left to
		''' SQLSearchItemElement.
		''' </summary>
		Public Function AddSQLExpression(ByVal searchItem As Utilities.Search.Item) As Integer? Implements ICommandBuilderBase.AddSQLExpression
            Dim element As ISQLElement = New SQLSearchItemElement(searchItem)
            FinalizeThenAddElement(element)

            Return LstElement.Count - 1
        End Function

        ''' <summary>
        ''' Emitted as plain text with no parameter element. Example: ("Col", "IS NOT") gives "Col
        ''' IS NOT NULL".
        ''' </summary>
        Public Sub AddSQLNullExpression(ByVal fieldName As String, ByVal [operator] As String) Implements ICommandBuilderBase.AddSQLNullExpression
            AddRawSQLText(fieldName)
            AddRawSQLText(" ")
            AddRawSQLText([operator])
            AddRawSQLText(" NULL")
        End Sub

        ''' <summary>
        ''' Returns the index of the parameter element within LstElement, which also contains any
        ''' text flushed just before it.
        ''' </summary>
        Public Function AddSQLParameter(ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer Implements ICommandBuilderBase.AddSQLParameter
            Dim element As ISQLElement = New SQLParameterElement(parameterName, parameterValue, parameterDataType)
            FinalizeThenAddElement(element)

            Return LstElement.Count - 1
        End Function

        ''' <summary>
        ''' Flushing before adding keeps text and elements in the order they were written.
        ''' </summary>
        Private Sub FinalizeThenAddElement(ByVal element As ISQLElement)
            FinalizeCurrentText()
            LstElement.Add(element)
        End Sub

        ''' <summary>
        ''' Empty pending text adds no element, so consecutive parameter additions do not leave
        ''' blank text entries between them.
        ''' </summary>
        Friend Sub FinalizeCurrentText()
            Dim element As New SQLTextElement(m_sqlBuilder.ToString)
            m_sqlBuilder = New StringBuilder
            If element.Text <> String.Empty Then
                LstElement.Add(element)
            End If
        End Sub
        Public Overrides Function ToString() As String
            Dim sqlStatement As String
            Dim builder As New StringBuilder
            ' Pending raw text must be flushed into LstElement before the elements are walked,
            ' otherwise trailing text written since the last element would be left out.
            FinalizeCurrentText()
            For Each element As ISQLElement In LstElement
            Next
            Return sqlStatement
        End Function

		''' <summary>
		''' Writes "(" + field IS DBNull + " OR " + field operator value + ")". Both halves are
		''' parameter elements. The returned index is that of the second expression. Example: on an
		''' empty list the elements are "(" 0, null check 1, " OR " 2, value expression 3, so 3 is
		''' returned.
		''' </summary>
		Public Function AddSQLValueOrNullExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLValueOrNullExpression
			Dim fldIndex As Integer?
			AddRawSQLText("(")
			AddSQLExpression(fieldName, " IS ", DBNull.Value, parameterDataType)
				AddOrClause()
            fldIndex = AddSQLExpression(fieldName, [operator], parameterValue, parameterDataType)
            AddRawSQLText(")")

            Return fldIndex
        End Function

        ''' <summary>
        ''' Always returns True. Pass False for p_addWhereClause when WHERE (or AND) has already
        ''' been written.
        ''' </summary>
        Public Function AddWhereClauseFromSearchGroup(ByVal searchGroup As Utilities.Search.Group, Optional ByVal p_addWhereClause As Boolean = True) As Boolean Implements ICommandBuilderBase.AddWhereClauseFromSearchGroup
            If p_addWhereClause Then AddWhereClause()
            AddSearchGroup(searchGroup)
            Return True

        End Function

        ''' <summary>
        ''' The prefix keyword is written first, then the group element, which also flushes that
        ''' keyword as text.
        ''' </summary>
        Public Sub AddSearchClauseFromSearchGroup(ByVal searchGroup As Utilities.Search.Group, ByVal searchKeywordPrefix As Utilities.Search.Keyword) Implements ICommandBuilderBase.AddSearchClauseFromSearchGroup
            AddSearchClauseKeyword(searchKeywordPrefix)
            AddSearchGroup(searchGroup)
        End Sub

        ''' <summary>
        ''' Any Keyword value outside the five handled cases raises ApplicationException rather than
        ''' being silently ignored.
        ''' </summary>
        Public Sub AddSearchClauseKeyword(ByVal whichKeyword As Utilities.Search.Keyword) Implements ICommandBuilderBase.AddSearchClauseKeyword
            Select Case whichKeyword
                Case Utilities.Search.Keyword.SpaceOnly
                    AddRawSQLText(Space(1))
                Case Utilities.Search.Keyword.Where
                    AddWhereClause()
                Case Utilities.Search.Keyword.And
                    AddAndClause()
                Case Utilities.Search.Keyword.Or
                    AddOrClause()
                Case Utilities.Search.Keyword.Having
                    AddHavingClause()
                Case Else
                    Throw New ApplicationException("Unknown search keyword value: " & whichKeyword.ToString)
            End Select
        End Sub
		Public Sub AddNoLock() Implements ICommandBuilderBase.AddNoLock
			AddRawSQLText(" WITH (NOLOCK) ")
		End Sub

		Public Sub AddWhereClause() Implements ICommandBuilderBase.AddWhereClause
            AddRawSQLText(" WHERE ")
		End Sub

		Public Sub AddAndClause() Implements ICommandBuilderBase.AddAndClause
            AddRawSQLText(" AND ")
        End Sub

        Public Sub AddOrClause() Implements ICommandBuilderBase.AddOrClause
            AddRawSQLText(" OR ")
        End Sub

        Public Sub AddFromClause() Implements ICommandBuilderBase.AddFromClause
            AddRawSQLText(" FROM ")
        End Sub

		''' <summary>
		''' Example: "Orders" gives " FROM Orders".
		''' </summary>
		Public Sub AddFromClause(ByVal tableOrViewName As String) Implements ICommandBuilderBase.AddFromClause
			AddFromClause()
			AddRawSQLText(tableOrViewName)
        End Sub

        Public Sub AddOrderByClause() Implements ICommandBuilderBase.AddOrderByClause
            AddRawSQLText(" ORDER BY ")
        End Sub

        Public Sub AddSelectClause() Implements ICommandBuilderBase.AddSelectClause
            AddRawSQLText("SELECT ")
        End Sub

        ''' <summary>
        ''' Example: "Orders" gives "SELECT  Orders.*  FROM Orders"; the doubled spaces come from
        ''' the separate appends and are harmless in SQL.
        ''' </summary>
        Public Sub AddSelectAllFromTable(ByVal tableOrViewName As String) Implements ICommandBuilderBase.AddSelectAllFromTable
            AddSelectClause()
            AddRawSQLText(" ")
            AddRawSQLText(tableOrViewName)
            AddRawSQLText(".* ")
            AddFromClause()
            AddRawSQLText(tableOrViewName)
        End Sub

        Public Sub AddGroupByClause() Implements ICommandBuilderBase.AddGroupByClause
            AddRawSQLText(" GROUP BY ")

        End Sub
        Public Sub AddHavingClause() Implements ICommandBuilderBase.AddHavingClause
            AddRawSQLText(" HAVING ")
        End Sub

		Public Sub AddCrossApplyClause() Implements ICommandBuilderBase.AddCrossApplyClause
			AddRawSQLText(" CROSS APPLY ")
		End Sub

		Public Sub AddOuterApplyClause() Implements ICommandBuilderBase.AddOuterApplyClause
			AddRawSQLText(" OUTER APPLY ")
		End Sub

		Public Sub AddSetClause() Implements ICommandBuilderBase.AddSetClause
            AddRawSQLText(" SET ")
        End Sub

        ''' <summary>
        ''' Same output shape as ReturnSqlTopStatement; with no argument it writes " TOP (1) ".
        ''' </summary>
        Public Sub AddTopClause(Optional ByVal count As Integer = 1) Implements ICommandBuilderBase.AddTopClause
            AddRawSQLText(" TOP (")
            AddRawSQLText(count.ToString)
            AddRawSQLText(") ")
        End Sub

        Public Sub AddUpdateClause() Implements ICommandBuilderBase.AddUpdateClause
            AddRawSQLText("UPDATE ")
        End Sub

        Public Sub AddPivotClause() Implements ICommandBuilderBase.AddPivotClause
            AddRawSQLText(" PIVOT ")
        End Sub

        ''' <summary>
        ''' Pass False for p_addHavingClause when HAVING has already been written and only the
        ''' group's conditions are needed.
        ''' </summary>
        Public Sub AddHavingClauseFromSearchGroup(ByVal searchGroup As Utilities.Search.Group, Optional ByVal p_addHavingClause As Boolean = True) Implements ICommandBuilderBase.AddHavingClauseFromSearchGroup
            If p_addHavingClause Then AddHavingClause()
            AddSearchGroup(searchGroup)
        End Sub
        ''' <summary>
        ''' Search groups always become their own element, so the text written before them is
        ''' flushed first.
        ''' </summary>
        Private Sub AddSearchGroup(ByVal searchGroup As Utilities.Search.Group) Implements ICommandBuilderBase.AddSearchGroup
            Dim element As ISQLElement = New SQLSearchGroupElement(searchGroup)
            FinalizeThenAddElement(element)

        End Sub

        ''' <summary>
        ''' Writes " SET " itself, so callers must not also call AddSetClause. The index of the
        ''' expression element is returned.
        ''' </summary>
        Public Function AddSQLSetExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLSetExpression
            AddRawSQLText(" SET ")
            Return Me.AddSQLExpression(fieldName, [operator], parameterValue, parameterDataType)
        End Function

        ''' <summary>
        ''' A Nothing or empty list writes nothing, not even ORDER BY. Repeated field names keep
        ''' only their first occurrence, compared case-sensitively. Example: [A, B desc, A desc]
        ''' gives " ORDER BY A,B DESC". Ascending is the default in SQL, so only DESC is written.
        ''' </summary>
        Public Sub AddOrderByFromSortList(ByVal lstOrderBy As List(Of DAOCore.DAODataCommand.SortItem)) Implements ICommandBuilderBase.AddOrderByFromSortList
            If lstOrderBy Is Nothing OrElse lstOrderBy.Count = 0 Then Exit Sub

            AddOrderByClause()
            Dim addedSortField As Boolean

            Dim lstExistingItems As New Dictionary(Of String, DAOCore.DAODataCommand.SortItem)
            For Each item As DAOCore.DAODataCommand.SortItem In lstOrderBy
                If lstExistingItems.ContainsKey(item.FieldName) Then Continue For
                lstExistingItems.Add(item.FieldName, item)

                If addedSortField Then
                    AddCommaToSQLText()
                End If
                AddRawSQLText(item.FieldName)
                If item.Direction = DAOCore.DAODataCommand.SortItem.SortDirection.Descending Then
                    AddRawSQLText(" DESC")
                End If
                addedSortField = True
            Next
        End Sub

        ''' <summary>
        ''' When alreadyAddedItems is True, the SELECT keyword and the empty-list check are skipped.
        ''' The flag is also passed on so that the first new field gets a leading comma, extending a
        ''' field list already written.
        ''' </summary>
        Public Sub AddSelectClauseWithFieldList(ByVal lstSelect As List(Of DAOCore.DAODataCommand.ISelectField), Optional ByVal alreadyAddedItems As Boolean = False) Implements ICommandBuilderBase.AddSelectClauseWithFieldList
            If Not alreadyAddedItems Then
                If lstSelect.Count = 0 Then
                    Throw New ArgumentException("Failed to add select clause.  No fields specified.")
                End If
                AddSelectClause()
            End If

            AddFieldsForSelectClause(lstSelect, alreadyAddedItems)
        End Sub
        ''' <summary>
        ''' Example: fields a, b and table T give "SELECT a,b FROM T".
        ''' </summary>
        Public Sub AddSelectFromTableWithFieldList(ByVal lstSelect As List(Of DAOCore.DAODataCommand.ISelectField), ByVal tableName As String, Optional ByVal alreadyAddedItems As Boolean = False) Implements ICommandBuilderBase.AddSelectFromTableWithFieldList
            AddSelectClauseWithFieldList(lstSelect, alreadyAddedItems)
            AddFromClause()
            AddRawSQLText(tableName)
        End Sub

        Public Sub AddFieldsForSelectClause(ByVal lstSelect As List(Of DAOCore.DAODataCommand.ISelectField)) Implements ICommandBuilderBase.AddFieldsForSelectClause
            AddFieldsForSelectClause(lstSelect, False)
        End Sub
        ''' <summary>
        ''' addedAnItem is the caller's starting state; True puts a comma before the very first
        ''' field.
        ''' </summary>
        Private Sub AddFieldsForSelectClause(ByVal lstSelect As List(Of DAOCore.DAODataCommand.ISelectField), ByVal addedAnItem As Boolean)
            For Each selectItem As DAOCore.DAODataCommand.ISelectField In lstSelect
                If addedAnItem Then AddCommaToSQLText()
                AddSelectField(selectItem)
                addedAnItem = True
            Next
        End Sub


        Public Sub AddSelectField(ByVal item As DAOCore.DAODataCommand.ISelectField) Implements ICommandBuilderBase.AddSelectField
            ' These three kinds are written as the bare expression. Every other aggregate type
            ' goes through AddAggregateField, which wraps the expression in the function name.
            If item.AggregateType = SQLAggregateFunction.None OrElse item.AggregateType = SQLAggregateFunction.ReturnBitAsSelectField OrElse item.AggregateType = SQLAggregateFunction.GROUPBY Then
                AddRawSQLText(item.FieldExpression)
                ' The alias is skipped when it is empty or equals the expression, avoiding output
                ' such as "Col AS Col".
                If item.NameAs <> String.Empty AndAlso _
                     item.NameAs <> item.FieldExpression Then
                    AddRawSQLText(" AS ")
                    AddRawSQLText(item.NameAs)
                End If

            Else
                AddAggregateField(item.FieldExpression, item.AggregateType, item.NameAs, item.Round, False)
            End If

        End Sub

        Public Function AddGroupByClauseWithFieldList(ByVal lstSelect As List(Of DAOCore.DAODataCommand.ISelectField)) As Boolean Implements ICommandBuilderBase.AddGroupByClauseWithFieldList
            Dim addedItem As Boolean
            Dim lstGroupBy As New List(Of DAOCore.DAODataCommand.ISelectField)
            For Each selectItem As DAOCore.DAODataCommand.ISelectField In lstSelect
                ' Only fields with AggregateType None or GROUPBY are grouped. ReturnBitAsSelectField fields
                ' are selected raw but are not grouped. GroupByExpression is written, not
                ' FieldExpression.
                If selectItem.AggregateType = SQLAggregateFunction.None OrElse selectItem.AggregateType = SQLAggregateFunction.GROUPBY Then
                    lstGroupBy.Add(selectItem)
                End If
            Next

            ' Returning False with no GROUP BY written lets callers know that no grouped fields
            ' were present.
            If lstGroupBy.Count = 0 Then Return False
            AddGroupByClause()
            For Each groupByItem As DAOCore.DAODataCommand.ISelectField In lstGroupBy
                If addedItem Then AddCommaToSQLText()
                ' Each grouped expression is wrapped in parentheses. Example: a and b give " GROUP
                ' BY (a) ,(b) ".
                Me.AddAggregateFieldWithoutRename(groupByItem.GroupByExpression, SQLAggregateFunction.None)
                addedItem = True
            Next
            Return True
        End Function
        ''' <summary>
        ''' The enum member's name is written as the SQL function name. For None and
        ''' ReturnBitAsSelectField only the parenthesised field is written, e.g. "(Qty) ".
        ''' </summary>
        Public Sub AddAggregateFieldWithoutRename(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction) Implements ICommandBuilderBase.AddAggregateFieldWithoutRename
            If sqlFunction <> SQLAggregateFunction.None AndAlso _
                         sqlFunction <> SQLAggregateFunction.ReturnBitAsSelectField Then
                AddRawSQLText(sqlFunction.ToString)
            End If
            AddRawSQLText("(")
            AddRawSQLText(fieldName)
            AddRawSQLText(") ")
        End Sub

        ''' <summary>
        ''' Writes "AS " with no leading space because AddAggregateFieldWithoutRename already ends
        ''' with one. An empty alias falls back to the field name. Example: ("Qty", None, "") gives
        ''' "(Qty) AS Qty".
        ''' </summary>
        Public Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction, ByVal asNewName As String, Optional ByVal round As Boolean = False, Optional ByVal skipNameAs As Boolean = False) Implements ICommandBuilderBase.AddAggregateField
                AddAggregateFieldWithoutRename(fieldName, sqlFunction)
                If Not skipNameAs Then
                    AddRawSQLText("AS ")
                    If asNewName = String.Empty Then asNewName = fieldName
                    AddRawSQLText(asNewName)
                End If
        End Sub
        ''' <summary>
        ''' Aliases the aggregate with the bare field name, so the result column keeps that name.
        ''' </summary>
        Public Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction) Implements ICommandBuilderBase.AddAggregateField
            AddAggregateField(fieldName, sqlFunction, fieldName)
        End Sub
        Public Sub AddFieldAsNewName(ByVal fieldName As String, ByVal newName As String) Implements ICommandBuilderBase.AddFieldAsNewName
            AddRawSQLText(fieldName)
            AddRawSQLText(" AS ")
            AddRawSQLText(newName)
        End Sub
        ''' <summary>
        ''' No spaces are added, so the operator text decides spacing. Example: ("A", "=", "B")
        ''' gives "A=B".
        ''' </summary>
        Public Sub AddCompareFieldExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String) Implements ICommandBuilderBase.AddCompareFieldExpression
            AddRawSQLText(firstFieldName)
            AddRawSQLText(compareOperator)
            AddRawSQLText(secondFieldName)
        End Sub

		''' <summary>
		''' Example: ("A", "=", "B") gives "(A  IS  NULL OR A=B)". Unlike
		''' AddSQLValueOrNullExpression, both sides are column names and no parameter element is
		''' created.
		''' </summary>
		Public Sub AddCompareFieldOrNullExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String) Implements ICommandBuilderBase.AddCompareFieldOrNullExpression
            AddRawSQLText("(")
            Me.AddSQLNullExpression(firstFieldName, " IS ")
            AddOrClause()
            Me.AddCompareFieldExpression(firstFieldName, compareOperator, secondFieldName)
            AddRawSQLText(")")
        End Sub

		''' <summary>
		''' Example: ("T1", "T2", "Id", "=") gives "T1.Id=T2.Id".
		''' </summary>
		Public Sub AddCompareDifferentTableSameFieldExpression(ByVal firstTableName As String, ByVal secondTableName As String, ByVal fieldName As String, ByVal compareOperator As String) Implements ICommandBuilderBase.AddCompareDifferentTableSameFieldExpression
			AddTableAndFieldName(firstTableName, fieldName)
            AddRawSQLText(compareOperator)
            AddTableAndFieldName(secondTableName, fieldName)
        End Sub
        Private Sub AddTableAndFieldName(ByVal tableName As String, ByVal fieldName As String)
            AddRawSQLText(tableName)
            AddRawSQLText(".")
            AddRawSQLText(fieldName)
        End Sub
		''' <summary>
		''' Reads sort fields back out of SQL text and returns an empty list when no "ORDER BY" is
		''' found. Example: "SELECT * FROM T ORDER BY a, b DESC" gives a with SortItem's default
		''' direction and b as Descending.
		''' </summary>
		Public Function ParseOrderByClause(ByVal orderByClause As String) As System.Collections.Generic.List(Of DAOCore.DAODataCommand.SortItem) Implements ICommandBuilderBase.ParseOrderByClause
			Dim lstOrderBy As New System.Collections.Generic.List(Of DAOCore.DAODataCommand.SortItem)

			'Parse For sort fields and sort direction.
			Dim pos As Integer = InStr(orderByClause, "ORDER BY", CompareMethod.Text)
			' InStr is 1-based and returns 0 when the text is absent, with the match ignoring case
			' because of CompareMethod.Text.
			If pos = 0 Then Return lstOrderBy

			' pos points at the "O" of ORDER BY, so Mid from pos + 8 starts just after the
			' keyword. Example: "x ORDER BY a" has pos 3, and Mid from 11 gives " a".
			orderByClause = Mid(orderByClause, pos + "ORDER BY".Length)
			Dim lstSortFields() As String = Split(orderByClause, ",", -1, CompareMethod.Binary)
			For Each sortItem As String In lstSortFields
				sortItem = Trim(sortItem)

				Dim modSortItem As New DAOCore.DAODataCommand.SortItem()
				' Suffixes are matched with a leading space, so a field name that merely ends in
				' "desc" is left intact.
				If sortItem.EndsWith(" DESC", StringComparison.OrdinalIgnoreCase) Then
					modSortItem.Direction = DAOCore.DAODataCommand.SortItem.SortDirection.Descending
					sortItem = RTrim(Left(sortItem, sortItem.Length - " DESC".Length))
				ElseIf sortItem.EndsWith(" ASC", StringComparison.OrdinalIgnoreCase) Then
					sortItem = RTrim(Left(sortItem, sortItem.Length - " ASC".Length))
				End If
				modSortItem.FieldName = sortItem
				lstOrderBy.Add(modSortItem)
			Next
			Return lstOrderBy
		End Function


		''' <summary>
		''' With a Nothing or empty sort list the result is " ROW_NUMBER() OVER () AS name", because
		''' AddOrderByFromSortList writes nothing.
		''' </summary>
		Public Sub AddRowNumber(ByVal lstOrderBy As List(Of DAOCore.DAODataCommand.SortItem), ByVal nameAs As String) Implements ICommandBuilderBase.AddRowNumber
            AddRawSQLText(" ROW_NUMBER() OVER (")
            AddOrderByFromSortList(lstOrderBy)
            AddRawSQLText(") AS ")
            AddRawSQLText(nameAs)
        End Sub
        Public Sub AddRowNumber(ByVal lstPartitionBy As List(Of String), ByVal lstOrderBy As List(Of DAOCore.DAODataCommand.SortItem), ByVal nameAs As String) Implements ICommandBuilderBase.AddRowNumber
            AddRawSQLText(" ROW_NUMBER() OVER (")
            ' PARTITION BY is emitted only for a non-empty list. The leading space on " ORDER BY "
            ' separates it from the last partition field. Example: [x, y] plus sort a gives "
            ' ROW_NUMBER() OVER (PARTITION BY x,y ORDER BY a) AS name".
            If lstPartitionBy IsNot Nothing AndAlso lstPartitionBy.Count > 0 Then
                AddRawSQLText("PARTITION BY ")
                Dim addedItemAlready As Boolean
                For Each item As String In lstPartitionBy
                    If addedItemAlready Then
                        AddCommaToSQLText()
                    End If
                    AddRawSQLText(item)
                    addedItemAlready = True
                Next
            End If
            AddOrderByFromSortList(lstOrderBy)

            AddRawSQLText(") AS ")
            AddRawSQLText(nameAs)
        End Sub

        Public Sub AddFullOuterJoin(ByVal firstTable As String, ByVal firstField As String, _
            ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing) Implements ICommandBuilderBase.AddFullOuterJoin


            ' The join helper is handed the current pending-text buffer, so its output joins the
            ' raw text flushed at the next element. A new helper is built on every call because
            ' FinalizeCurrentText swaps in a new buffer, and a helper kept from earlier would
            ' write into a discarded one.
            Dim joinBuilder As New DAOSqlJoin(m_sqlBuilder)
            joinBuilder.AddFullOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName)
        End Sub
        Public Sub AddInnerJoin(ByVal firstTable As String, ByVal firstField As String, _
            ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False) Implements ICommandBuilderBase.AddInnerJoin


            ' Uses the current buffer for the same reason as the full outer join;
            ' includeFirstTable is nullable here and forwarded unchanged along with useNoLock.
            Dim joinBuilder As New DAOSqlJoin(m_sqlBuilder)
            joinBuilder.AddInnerJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)
        End Sub
        Public Sub AddLeftOuterJoin(ByVal firstTable As String, ByVal firstField As String, _
            ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False) Implements ICommandBuilderBase.AddLeftOuterJoin

            ' Built fresh each call so it writes into the buffer that is current now, not one
            ' already flushed.
            Dim joinBuilder As New DAOSqlJoin(m_sqlBuilder)
            joinBuilder.AddLeftOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)

        End Sub
        Public Sub AddRightOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing) Implements ICommandBuilderBase.AddRightOuterJoin

            ' Same per-call construction as the other joins. This overload takes no NOLOCK option.
            Dim joinBuilder As New DAOSqlJoin(m_sqlBuilder)
            joinBuilder.AddRightOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName)
        End Sub

    End Class



End Namespace
