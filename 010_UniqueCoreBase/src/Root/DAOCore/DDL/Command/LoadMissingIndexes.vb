' Loads SQL Server's missing-index suggestions into a DataTable, ranked by an estimated benefit
' and filtered by a search string. Load builds a derived table over
' sys.dm_db_missing_index_group_stats that computes Index_Advantage per group, joins it through
' sys.dm_db_missing_index_groups to sys.dm_db_missing_index_details, and appends WHERE conditions.
' A search string containing a colon is parsed into column:(value) terms, each turned into a
' predicate by BuildSqlCondition, with extract and ReplaceBracket as string helpers. Otherwise the
' text is matched with LIKE against the four text columns. Results are sorted by Index_Advantage
' descending.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
	Public Class LoadMissingIndexes
		Inherits BaseCommandManager

#Region "Constructors"

		Public Sub New()
			MyBase.New()
			InitProperties()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

		Private Sub InitProperties()

		End Sub


		Protected Overrides Sub AfterConnectionSet()

		End Sub

		Protected Overrides Sub DoDispose()

		End Sub

#End Region

#Region "Data Body"

		Public Function Load(searchText As String) As DataTable
			Dim sqlIndex As ICommandBuilder = CreateBuilder
			Dim sb As ICommandBuilder = CreateBuilder
			Dim dr As Data.Common.DbDataReader = Nothing
			Dim dt As New DataTable
			' Used only in the free-text branch: brackets are escaped for LIKE, quotes are
			' doubled, and the %...% wrapping lets the text appear anywhere in a column.
			Dim SearchTemplate As String = "'%" & ReplaceBracket(searchText).Replace("'", "''") & "%'"


			Dim columns As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem)
			' This single sort item becomes ORDER BY Index_Advantage descending when the query is
			' finished.
			columns.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem("Index_Advantage", Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Descending))



			'derived table sql builder.. basicaly the first table
			sb.AddRawSQLText("(")
			' Index_Advantage = user_seeks * avg_total_user_cost * (avg_user_impact * 0.01); e.g.
			' 100 seeks, cost 2.5 and impact 40 give 100 * 2.5 * 0.4 = 100.
			sb.AddSelectClause()
			sb.AddRawSQLText("user_seeks")
			sb.AddRawSQLText(" * ")
			sb.AddRawSQLText("avg_total_user_cost")
			sb.AddRawSQLText(" * (")
			sb.AddRawSQLText("avg_user_impact")
			sb.AddRawSQLText(" * 0.01)")
			sb.AddRawSQLText(" AS ")
			sb.AddRawSQLText("Index_Advantage")
			sb.AddCommaToSQLText()
			sb.AddRawSQLText("Group_Handle")
			sb.AddFromClause()
			sb.AddRawSQLText("sys.dm_db_missing_index_group_stats")
			sb.AddRawSQLText(")")

			sqlIndex.AddSelectClause()
			sqlIndex.AddFieldAsNewName("Statement", "Table_Name")
			sqlIndex.AddCommaToSQLText()
			sqlIndex.AddRawSQLText("Equality_columns")
			sqlIndex.AddCommaToSQLText()
			sqlIndex.AddRawSQLText("Inequality_columns")
			sqlIndex.AddCommaToSQLText()
			sqlIndex.AddRawSQLText("Included_columns")
			sqlIndex.AddCommaToSQLText()
			sqlIndex.AddRawSQLText("Index_Advantage")

			sqlIndex.AddFromClause()
			sqlIndex.AddInnerJoin("sys.dm_db_missing_index_details", "Index_Handle", "sys.dm_db_missing_index_groups", "Index_Handle", True, Nothing, False)
			' The parenthesised text of sb becomes the right-hand table of this join under the
			' alias migs_adv, which makes Index_Advantage selectable by name.
			sqlIndex.AddInnerJoin("sys.dm_db_missing_index_groups", "index_group_handle", sb.ToString, "Group_Handle", False, "migs_adv", False)

			sqlIndex.AddWhereClause()
			' 1 = 1 lets every later condition be appended with a leading AND, whatever the number
			' of terms.
			sqlIndex.AddRawSQLText("1 = 1  ")


			' If the user is searching by a specific search column, then parse each entry so it can be built into a sql condition
			Dim strTableName As String = ""
			Dim strEqualityCols As String = ""
			' Terms are separated by a closing paren followed by a space; splitting removes that
			' paren, so it is put back on each term below.
			Dim strSplitItems() As String = {") "}
			' A colon marks column-specific terms, e.g. Table_Name:(abc) Index_Advantage:(>5),
			' each handled on its own.
			If searchText.Contains(":") Then

				Dim strSearchItems = searchText.Split(strSplitItems, StringSplitOptions.None)
				For Each SearchItem As String In strSearchItems

					If SearchItem.EndsWith(")") = False Then
						SearchItem = SearchItem & ")"
					End If

					' Only the Text part of the split result is used below.
					Dim searchtypeandtext As Search.SearchTypes.SearchTypeAndText = Unique.Utilities.Search.SearchTypes.SplitSearchTypeAndText(SearchItem)

					' get the column from the SearctTypANdText obj
					If searchtypeandtext.Text.IndexOf(":") < 0 Then
						Continue For
					End If
					' col_part is everything before the first colon in the term; a term without a
					' colon was skipped just above.
					Dim col_part As String = searchtypeandtext.Text.Substring(0, searchtypeandtext.Text.IndexOf(":") - 0)


					' need to check for extra chars in front that appear after filtering columns.. remove them
					Dim inputSegments() As String = col_part.Split(" ")
					' When the column text has a leading prefix separated by a space, the second
					' segment is used if it is longer than one character; e.g. "x Table_Name"
					' gives Table_Name.
					If inputSegments.Length > 1 Then
						If inputSegments(1).Length > 1 Then
							col_part = inputSegments(1)

						End If
					End If

					' Get the search text
					Dim val_part As String = extract(searchtypeandtext.Text, "(", ")")
					' Get the search Type
					Dim searchType_part As String = extract(val_part, "{", "}")

					' This is the search text that we will use to build the WHERE condition text for the SQL statement.
					' Iterate Through the search types to determine which one was selected and build the where condition from that
					If searchType_part.Length > 0 Then
						' A "{type}" prefix wins over operators. "({Begins With}abc)" gives value
						' "(abc)" and type "Begins With".
						val_part = val_part.Replace(searchType_part, "")
						' The braces are stripped to leave the bare type name, which
						' BuildSqlCondition later matches to the enum spelling by turning spaces
						' into underscores.
						searchType_part = searchType_part.Replace("{", "").Replace("}", "")
					Else
						' Two-character operators are tested before single ones so >= is not read
						' as >; e.g. (>=5) gives value (5) and Greater_Than_Or_Equal. With no
						' braces and no operator the type stays empty and BuildSqlCondition falls
						' back to Contains.
						If val_part.Contains(">=") Then
							val_part = val_part.Replace(">=", "")
							searchType_part = Utilities.Search.SearchTypes.SearchType.Greater_Than_Or_Equal.ToString
						ElseIf val_part.Contains("<=") Then
							val_part = val_part.Replace("<=", "")
							searchType_part = Utilities.Search.SearchTypes.SearchType.Less_Than_Or_Equal.ToString
						ElseIf val_part.Contains(">") Then
							val_part = val_part.Replace(">", "")
							searchType_part = Utilities.Search.SearchTypes.SearchType.Greater_Than.ToString
						ElseIf val_part.Contains("<") Then
							val_part = val_part.Replace("<", "")
							searchType_part = Utilities.Search.SearchTypes.SearchType.Less_Than.ToString
						ElseIf val_part.Contains("=") Then
							val_part = val_part.Replace("=", "")
							searchType_part = Utilities.Search.SearchTypes.SearchType.Equal_To.ToString
						End If
					End If

					' remove the paren on val.. just clean it up.. not needed anymore
					val_part = val_part.Replace("(", "").Replace(")", "")


					' Index_Advantage is passed as the isNumber flag, so an equality test on it
					' uses = instead of LIKE.
					Dim isSortColumn As Boolean = False
					If col_part = "Index_Advantage" Then
						isSortColumn = True
					End If

					' Table_Name is only the output alias of Statement; the WHERE clause must use
					' the source column because select-list aliases are not visible there.
					If col_part = "Table_Name" Then
						col_part = "Statement"
					End If

					' Build the SQL Condition
					Dim conditionText As String = BuildSqlCondition(col_part, val_part, searchType_part, isSortColumn)

					' add the condition to the command text
					sqlIndex.AddRawSQLText(" AND ")
					sqlIndex.AddRawSQLText(conditionText)
				Next

			Else
				' If the user is not searching by a specific column, then add to the where statement a check that compares the 
				' search against every column in the rowset.
				sqlIndex.AddRawSQLText(" AND ")
				sqlIndex.AddRawSQLText("Statement")
				sqlIndex.AddRawSQLText(" LIKE ")
				sqlIndex.AddRawSQLText(SearchTemplate)
				sqlIndex.AddRawSQLText(" Or ")

				sqlIndex.AddRawSQLText("Equality_columns")
				sqlIndex.AddRawSQLText(" LIKE ")
				sqlIndex.AddRawSQLText(SearchTemplate)
				sqlIndex.AddRawSQLText(" Or ")

				sqlIndex.AddRawSQLText("Inequality_columns")
				sqlIndex.AddRawSQLText(" LIKE ")
				sqlIndex.AddRawSQLText(SearchTemplate)
				sqlIndex.AddRawSQLText(" Or ")

				sqlIndex.AddRawSQLText("Included_columns")
				sqlIndex.AddRawSQLText(" LIKE ")
				sqlIndex.AddRawSQLText(SearchTemplate)


			End If





			' ORDER BY is added after all WHERE text, so it must stay the last clause appended.
			sqlIndex.AddOrderByFromSortList(columns)


			' The command is disposed in Finally rather than by Using, so the Catch can still read
			' its CommandText.
			Dim cmd As Data.Common.DbCommand = sqlIndex.BuildDbCommand(True)

			Try
				dr = DAOManager.ExecutionManager.ExecuteReader(cmd)
				dt.Load(dr)
				dr.Close()
				Return dt
			Catch ex As Exception
				' A permission failure, recognised only by its message text, becomes a
				' UniqueException with guidance and no inner exception; every other failure is
				' wrapped with the SQL text.
				If ex.Message.Contains("user does not have permission") Then
					Throw New UniqueException("The SQL login you are using does not have permissions to load this data.  Please talk to your SQL Server administrator to make sure the SQL login the LORVEBEX is using has 'processadmin' or 'serveradmin' priviledges.")
				Else
					Throw New Data.DataException("Failed to load missing constraint info." & ControlChars.CrLf & "SQL Text:" & cmd.CommandText, ex)
				End If

			Finally
				If dr IsNot Nothing Then
					dr.Close()
				End If
				If cmd IsNot Nothing Then
					cmd.Dispose()
				End If

			End Try

		End Function

		''' <summary>
		''' Returns the first regex match running from startstr to endstr with both delimiters kept,
		''' or an empty string. Each delimiter is escaped with a backslash, so single characters
		''' such as ( ) { } are matched literally. The .+ is greedy, so the match runs to the last
		''' endstr: "(a)(b)" with ( and ) gives "(a)(b)". Any regex error is swallowed and also
		''' yields an empty string.
		''' </summary>
		Private Function extract(ByVal str As String, ByVal startstr As String, ByVal endstr As String) As String


			Dim returnstr As String = ""

			Try
				Dim exp1 As String = "\" & startstr & ".+\" & endstr
				Dim m As Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(str, exp1)
				If m.Success = True Then
					returnstr = m.Value
				End If

			Catch ex As Exception
				'non-issue
			End Try


			Return returnstr

		End Function

		''' <summary>
		''' Escapes [ for LIKE by wrapping it as [[]: [ first becomes {{[}}, then {{ turns into [
		''' and }} into ], so a[b becomes a[[]b.
		''' </summary>
		Private Function ReplaceBracket(val As String) As String
			Return val.Replace("[", "{{[}}").Replace("{{", "[").Replace("}}", "]")

		End Function

		''' <summary>
		''' Turns one column, value and search-type name into a SQL predicate string; the builder
		''' here only concatenates text and is never executed.
		''' </summary>
		Private Function BuildSqlCondition(col As String, val As String, searchType As String, Optional ByVal isNumber As Boolean = False) As String

			Dim cond As String = ""
			Dim sqlCond As ICommandBuilder = CreateBuilder

			' Spaces become underscores so a typed name such as Begins With matches the enum
			' spelling Begins_With; an empty type defaults to Contains.
			searchType = searchType.Replace(" ", "_")
			If searchType.Length = 0 Then
				searchType = Utilities.Search.SearchTypes.SearchType.Contains.ToString

			End If
			val = ReplaceBracket(val)
			val = val.Replace("'", "''")
			' The column is bracket-quoted with ] doubled; the value is LIKE-escaped,
			' quote-doubled and always placed inside single quotes, even for numeric comparisons.
			col = "[" & col.Replace("]", "]]") & "]"

			Select Case searchType

				Case Utilities.Search.SearchTypes.SearchType.Contains.ToString

					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" LIKE ")
					sqlCond.AddRawSQLText("'%" + val + "%'")

				Case Utilities.Search.SearchTypes.SearchType.Equal_To.ToString
					sqlCond.AddRawSQLText(col)
					' Numeric columns get an exact = test; text columns use LIKE, which without
					' wildcards also matches only the whole value.
					If isNumber Then
						sqlCond.AddRawSQLText(" = ")
					Else
						sqlCond.AddRawSQLText(" LIKE ")
					End If

					sqlCond.AddRawSQLText("'" + val + "'")
				Case Utilities.Search.SearchTypes.SearchType.Greater_Than_Or_Equal.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" >= ")
					sqlCond.AddRawSQLText("'" + val + "'")
				Case Utilities.Search.SearchTypes.SearchType.Less_Than_Or_Equal.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" <= ")
					sqlCond.AddRawSQLText("'" + val + "'")
				Case Utilities.Search.SearchTypes.SearchType.Greater_Than.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" >")
					sqlCond.AddRawSQLText("'" + val + "'")
				Case Utilities.Search.SearchTypes.SearchType.Less_Than.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" <")
					sqlCond.AddRawSQLText("'" + val + "'")
				Case Utilities.Search.SearchTypes.SearchType.Begins_With.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" LIKE ")
					sqlCond.AddRawSQLText("'" + val + "%'")
				Case Utilities.Search.SearchTypes.SearchType.Ends_With.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" LIKE ")
					sqlCond.AddRawSQLText("'%" + val + "'")

				Case Utilities.Search.SearchTypes.SearchType.Is_Empty.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" is null ")

				Case Utilities.Search.SearchTypes.SearchType.Has_Data.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" is not null ")

				Case Utilities.Search.SearchTypes.SearchType.Not_Contains.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" not LIKE ")
					sqlCond.AddRawSQLText("'%" + val + "%'")

				Case Utilities.Search.SearchTypes.SearchType.Not_Equal.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" not LIKE ")
					sqlCond.AddRawSQLText("'" + val + "'")

				Case Utilities.Search.SearchTypes.SearchType.Between.ToString
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" Between ")
					' The value is split on the literal AND, case-sensitively, and each part is
					' trimmed and quoted, so 5 AND 10 becomes '5' AND '10'.
					Dim valueArray() As String = val.Split(New String() {"AND"}, StringSplitOptions.None)
					For i As Integer = 0 To valueArray.Length - 1
						valueArray(i) = valueArray(i).Trim
						valueArray(i) = "'" & valueArray(i) & "'"
					Next
					val = String.Join(" AND ", valueArray)
					sqlCond.AddRawSQLText(val)

					''add in the default case if the search is invalid
				Case Else
					sqlCond.AddRawSQLText(col)
					sqlCond.AddRawSQLText(" LIKE ")
					sqlCond.AddRawSQLText("'%" + val + "%'")
			End Select


			cond = sqlCond.ToString
			Return cond

		End Function

#End Region

	End Class
End Namespace
