' Builds a single SQL SELECT statement from an in-memory description of its parts, then either
' returns its text or runs it to fill a DataTable through the DAO layer. Nested wrapper classes
' describe the TOP options, fields, tables and joins; the outer class holds lists of them, plus
' WHERE and HAVING search groups and sort items. GetCommandBuilder writes every clause into one
' ICommandBuilder in fixed SQL order, and each later clause relies on the earlier ones already
' being written. The select, join and order-by lists are created empty on first read, so callers
' can add to them directly.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Public Class QueryConstructor

#Region "Top class"

	''' <summary>
	''' Options for the TOP part of the statement, for example Value 10, IsPercent and IsWithTies
	''' yield "TOP (10) PERCENT WITH TIES ".
	''' </summary>
	Public Class TopWrapper
		Private m_Value As Integer
		Public Property Value() As Integer
			Get
				Return Me.m_Value
			End Get
			Set
				Me.m_Value = Value
			End Set
		End Property

		Private m_IsPercent As Boolean
		Public Property IsPercent() As Boolean
			Get
				Return Me.m_IsPercent
			End Get
			Set
				Me.m_IsPercent = Value
			End Set
		End Property

		Private m_IsWithTies As Boolean
		Public Property IsWithTies() As Boolean
			Get
				Return Me.m_IsWithTies
			End Get
			Set
				Me.m_IsWithTies = Value
			End Set
		End Property

		''' <summary>
		''' Percent and with-ties are off unless asked for, giving a plain row count such as "TOP
		''' (5) ".
		''' </summary>
		Public Sub New(ByVal p_TopValue As Integer, Optional ByVal p_IsPercent As Boolean = False, Optional ByVal p_IsWithTies As Boolean = False)
			Me.m_Value = p_TopValue
			Me.m_IsPercent = p_IsPercent
			Me.m_IsWithTies = p_IsWithTies
		End Sub

	End Class

#End Region

#Region "Field Class"

	''' <summary>
	''' One column reference, used in the select list, the group-by list and both sides of a join
	''' condition; Table decides how the name is qualified.
	''' </summary>
	Public Class FieldWrapper
		Private m_FieldName As String
		Public Property FieldName() As String
			Get
				Return Me.m_FieldName
			End Get
			Set(ByVal Value As String)
				Me.m_FieldName = Value
			End Set
		End Property

		Private m_FieldAlias As String
		Public Property FieldAlias() As String
			Get
				Return Me.m_FieldAlias
			End Get
			Set(ByVal Value As String)
				Me.m_FieldAlias = Value
			End Set
		End Property

		Private m_Table As TableWrapper
		Public Property Table() As TableWrapper
			Get
				Return Me.m_Table
			End Get
			Set(ByVal Value As TableWrapper)
				Me.m_Table = Value
			End Set
		End Property

#Region "Sub New"

		Public Sub New(ByVal p_FieldName As String, ByVal p_FieldAlias As String, ByVal p_Table As TableWrapper)
			Me.Init(p_FieldName, p_FieldAlias, p_Table)
		End Sub

		''' <summary>
		''' A TableWrapper is created when either a table name or a table alias is given, so New
		''' FieldWrapper("Id", p_TableAlias:="t") produces the qualified reference "t.Id". With
		''' neither given, the field stays unqualified.
		''' </summary>
		Public Sub New(ByVal p_FieldName As String, Optional ByVal p_TableName As String = Nothing, Optional ByVal p_FieldAlias As String = Nothing, Optional ByVal p_TableAlias As String = Nothing)
			If p_TableName IsNot Nothing OrElse p_TableAlias IsNot Nothing Then
				Me.Init(p_FieldName, p_FieldAlias, New TableWrapper(p_TableName, p_TableAlias))
			Else
				Me.Init(p_FieldName, p_FieldAlias, Nothing)
			End If
		End Sub

#End Region

		Private Sub Init(ByVal p_FieldName As String, ByVal p_FieldAlias As String, Optional ByVal p_Table As TableWrapper = Nothing)
			Me.m_FieldName = p_FieldName
			Me.m_FieldAlias = p_FieldAlias
			Me.m_Table = p_Table
		End Sub
	End Class

#End Region

#Region "Table Class"

	''' <summary>
	''' A table in the FROM or JOIN part; when TableAlias is set, the alias is written after AS and
	''' is also used to qualify fields.
	''' </summary>
	Public Class TableWrapper
		Private m_TableName As String
		Public Property TableName() As String
			Get
				Return Me.m_TableName
			End Get
			Set(ByVal Value As String)
				Me.m_TableName = Value
			End Set
		End Property

		Private m_TableAlias As String
		Public Property TableAlias() As String
			Get
				Return Me.m_TableAlias
			End Get
			Set(ByVal Value As String)
				Me.m_TableAlias = Value
			End Set
		End Property

		Public Sub New(ByVal p_TableName As String, Optional ByVal p_TableAlias As String = Nothing)
			Me.m_TableName = p_TableName
			Me.m_TableAlias = p_TableAlias
		End Sub
	End Class

#End Region

#Region "Join Class"

	''' <summary>
	''' One JOIN to SecondTable; the ON condition compares FirstField and SecondField with
	''' JoinOperator.
	''' </summary>
	Public Class JoinWrapper
		Private m_SecondTable As TableWrapper
		Public Property SecondTable() As TableWrapper
			Get
				Return Me.m_SecondTable
			End Get
			Set(ByVal Value As TableWrapper)
				Me.m_SecondTable = Value
			End Set
		End Property

		Private m_JoinType As JoinTypeEnum
		Public Property JoinType() As JoinTypeEnum
			Get
				Return Me.m_JoinType
			End Get
			Set(ByVal Value As JoinTypeEnum)
				Me.m_JoinType = Value
			End Set
		End Property

		Private m_JoinOperator As String
		Public Property JoinOperator() As String
			Get
				Return Me.m_JoinOperator
			End Get
			Set(ByVal Value As String)
				Me.m_JoinOperator = Value
			End Set
		End Property

		Private m_FirstField As FieldWrapper
		Public Property FirstField() As FieldWrapper
			Get
				Return Me.m_FirstField
			End Get
			Set(ByVal Value As FieldWrapper)
				Me.m_FirstField = Value
			End Set
		End Property

		Private m_SecondField As FieldWrapper
		Public Property SecondField() As FieldWrapper
			Get
				Return Me.m_SecondField
			End Get
			Set(ByVal Value As FieldWrapper)
				Me.m_SecondField = Value
			End Set
		End Property

		''' <summary>
		''' The operator defaults to "=" and is written with no surrounding spaces, giving text such
		''' as "a.Id=b.AId".
		''' </summary>
		Public Sub New(ByVal p_JoinType As JoinTypeEnum, ByVal p_SecondTable As TableWrapper, ByVal p_FirstField As FieldWrapper, ByVal p_SecondField As FieldWrapper, Optional ByVal p_JoinOperator As String = "=")
			Me.m_SecondTable = p_SecondTable
			Me.m_JoinType = p_JoinType
			Me.m_JoinOperator = p_JoinOperator
			Me.m_FirstField = p_FirstField
			Me.m_SecondField = p_SecondField
		End Sub

		''' <summary>
		''' Member names become SQL keywords by replacing underscores with spaces, so
		''' LEFT_OUTER_JOIN is written as "LEFT OUTER JOIN"; renaming a member changes the generated
		''' SQL.
		''' </summary>
		Public Enum JoinTypeEnum
			INNER_JOIN
			LEFT_OUTER_JOIN
			RIGHT_OUTER_JOIN
			FULL_OUTER_JOIN
		End Enum
	End Class

#End Region


	''' <summary>
	''' Leaves every part unset; FirstTable must be assigned before a command is built, because the
	''' FROM step reads its TableName.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Stores the given lists and groups as they are, without copying them, so later changes by the
	''' caller show up in the query.
	''' </summary>
	Public Sub New(ByVal p_SelectFieldList As List(Of FieldWrapper), ByVal p_FirstTable As TableWrapper, Optional ByVal p_JoinList As List(Of JoinWrapper) = Nothing, Optional ByVal p_WhereSearchGroup As Search.Group = Nothing, Optional ByVal p_GroupByFieldList As List(Of FieldWrapper) = Nothing, Optional ByVal p_HavingSearchGroup As Search.Group = Nothing, Optional ByVal p_OrderBySortItem As List(Of DAODataCommand.SortItem) = Nothing, Optional ByVal p_Top As TopWrapper = Nothing)
		Me.m_SelectFieldList = p_SelectFieldList
		Me.m_FirstTable = p_FirstTable
		Me.m_JoinList = p_JoinList
		Me.m_WhereSearchGroup = p_WhereSearchGroup
		Me.m_GroupByFieldList = p_GroupByFieldList
		Me.m_HavingSearchGroup = p_HavingSearchGroup
		Me.m_OrderBySortItem = p_OrderBySortItem
		Me.m_Top = p_Top
	End Sub

#Region "members"
	Private m_Top As TopWrapper
	Public Property Top() As TopWrapper
		Get
			Return Me.m_Top
		End Get
		Set(ByVal Value As TopWrapper)
			Me.m_Top = Value
		End Set
	End Property


	Private m_SelectFieldList As List(Of FieldWrapper)
	''' <summary>
	''' Created on first read, so the select step can always loop over it; an empty list writes no
	''' columns.
	''' </summary>
	Public Property SelectFieldList() As List(Of FieldWrapper)
		Get
			If Me.m_SelectFieldList Is Nothing Then
				Me.m_SelectFieldList = New List(Of FieldWrapper)
			End If
			Return Me.m_SelectFieldList
		End Get
		Set(ByVal Value As List(Of FieldWrapper))
			Me.m_SelectFieldList = Value
		End Set
	End Property

	Private m_FirstTable As TableWrapper
	Public Property FirstTable() As TableWrapper
		Get
			Return Me.m_FirstTable
		End Get
		Set(ByVal Value As TableWrapper)
			Me.m_FirstTable = Value
		End Set
	End Property

	Private m_JoinList As List(Of JoinWrapper)
	Public Property JoinList() As List(Of JoinWrapper)
		Get
			If Me.m_JoinList Is Nothing Then
				Me.m_JoinList = New List(Of JoinWrapper)
			End If
			Return Me.m_JoinList
		End Get
		Set(ByVal Value As List(Of JoinWrapper))
			Me.m_JoinList = Value
		End Set
	End Property

	Private m_WhereSearchGroup As Search.Group
	Public Property WhereSearchGroup() As Search.Group
		Get
			Return Me.m_WhereSearchGroup
		End Get
		Set(ByVal Value As Search.Group)
			Me.m_WhereSearchGroup = Value
		End Set
	End Property

	Private m_OrderBySortItem As List(Of DAODataCommand.SortItem)
	Public Property OrderBySortItemList() As List(Of DAODataCommand.SortItem)
		Get
			If Me.m_OrderBySortItem Is Nothing Then
				Me.m_OrderBySortItem = New List(Of DAODataCommand.SortItem)
			End If
			Return Me.m_OrderBySortItem
		End Get
		Set(ByVal Value As List(Of DAODataCommand.SortItem))
			Me.m_OrderBySortItem = Value
		End Set
	End Property

	Private m_GroupByFieldList As List(Of FieldWrapper)
	''' <summary>
	''' Unlike the select list, this list is not created on read and can return Nothing; the
	''' group-by step checks for that.
	''' </summary>
	Public Property GroupByFieldList() As List(Of FieldWrapper)
		Get
			Return Me.m_GroupByFieldList
		End Get
		Set(ByVal Value As List(Of FieldWrapper))
			Me.m_GroupByFieldList = Value
		End Set
	End Property

	Private m_HavingSearchGroup As Search.Group
	Public Property HavingSearchGroup() As Search.Group
		Get
			Return Me.m_HavingSearchGroup
		End Get
		Set(ByVal Value As Search.Group)
			Me.m_HavingSearchGroup = Value
		End Set
	End Property

#End Region

	''' <summary>
	''' Runs the built statement on a new general DAO manager and returns the filled table; srcTable
	''' and both flags are passed through to the fill manager unchanged.
	''' </summary>
	Public Function FillDataTable(ByVal srcTable As String, Optional ByVal alsoFillSchema As Boolean = False, Optional ByVal removeConstrants As Boolean = False) As DataTable
		Dim helpDAO As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

		' The connection is opened before the fill and released when the Using block ends, even if
		' the fill throws.
		Using cm = helpDAO.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
			Return helpDAO.FillManager.FillDataTable(GetCommandBuilder(helpDAO).BuildDbCommand(True), srcTable, alsoFillSchema, removeConstrants)
		End Using
	End Function

	''' <summary>
	''' Fills a DataTable supplied by the caller instead of returning a new one, using the same
	''' connection handling as the overload above.
	''' </summary>
	Public Sub FillDataTable(ByRef dt As DataTable, Optional ByVal alsoFillSchema As Boolean = False, Optional ByVal removeConstrants As Boolean = False)
		Dim helpDAO As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

		Using cm = helpDAO.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
			helpDAO.FillManager.FillDataTable(dt, GetCommandBuilder(helpDAO).BuildDbCommand(True), alsoFillSchema, removeConstrants)
		End Using
	End Sub

	''' <summary>
	''' Only renders the text; a new general DAO manager is created for the builder and no
	''' connection is opened.
	''' </summary>
	Public Function GetSqlQuery() As String
		Return GetCommandBuilder(Nothing).GetSqlQuery
	End Function

	''' <summary>
	''' When a manager is passed in, as the fill methods do, the command is built on that same
	''' manager so it matches the connection they open.
	''' </summary>
	Public Function GetCommandBuilder(Optional ByVal helpDAO As IDAOManager = Nothing) As ICommandBuilder
		If helpDAO Is Nothing Then
			helpDAO = DAOFactory.CreateGeneralDAOManager(Nothing)
		End If

		Dim sqlCmd As ICommandBuilder = helpDAO.CreateCommandBuilder()

		' TOP has to be written right after SELECT and before the columns, and the remaining steps
		' follow the clause order SQL requires.
		sqlCmd.AddSelectClause()
		Me.GetQuery_Construct_Top(sqlCmd)
		Me.GetQuery_Construct_Fields(sqlCmd)
		Me.GetQuery_Construct_FromTable(sqlCmd)
		Me.GetQuery_Construct_Joins(sqlCmd)
		Me.GetQuery_Construct_Where(sqlCmd)
		Me.GetQuery_Construct_GroupBy(sqlCmd)
		Me.GetQuery_Construct_Having(sqlCmd)
		Me.GetQuery_Construct_OrderBy(sqlCmd)

		Return sqlCmd
	End Function

#Region "Query Contruct"
	''' <summary>
	''' The value is placed in parentheses, and every fragment ends with a space so the first column
	''' follows cleanly.
	''' </summary>
	Private Sub GetQuery_Construct_Top(ByRef sqlCmd As ICommandBuilder)
		If Me.Top IsNot Nothing Then
			sqlCmd.AddRawSQLText("TOP (")
			sqlCmd.AddRawSQLText(Me.Top.Value.ToString())
			sqlCmd.AddRawSQLText(") ")
			If Me.Top.IsPercent = True Then
				sqlCmd.AddRawSQLText("PERCENT ")
			End If
			If Me.Top.IsWithTies = True Then
				sqlCmd.AddRawSQLText("WITH TIES ")
			End If
		End If
	End Sub
	Private Sub GetQuery_Construct_Fields(ByRef sqlCmd As ICommandBuilder)
		Me.AddFieldListToCommandBuilder(Me.SelectFieldList, sqlCmd, True)
	End Sub
	Private Sub GetQuery_Construct_FromTable(ByRef sqlCmd As ICommandBuilder)
		sqlCmd.AddFromClause()
		Me.AddTableToCommandBuilder(Me.FirstTable, sqlCmd)
	End Sub
	Private Sub GetQuery_Construct_Joins(ByRef sqlCmd As ICommandBuilder)
		' The list is never Nothing here because its getter creates it. Each join adds " INNER
		' JOIN table AS alias ON x=y", and joins are written in list order.
		For Each j As JoinWrapper In Me.JoinList
			sqlCmd.AddRawSQLText(" ")
			sqlCmd.AddRawSQLText(j.JoinType.ToString().Replace("_", " "))
			Me.AddTableToCommandBuilder(j.SecondTable, sqlCmd)
			sqlCmd.AddRawSQLText(" ON ")
			Me.AddQualifiedFieldToCommandBuilder(j.FirstField, sqlCmd, False)
			' Fields in the ON condition are written without their column aliases, since an alias
			' is valid only in the select list.
			sqlCmd.AddRawSQLText(j.JoinOperator)
			Me.AddQualifiedFieldToCommandBuilder(j.SecondField, sqlCmd, False)
		Next
	End Sub
	Private Sub GetQuery_Construct_Where(ByRef sqlCmd As ICommandBuilder)
		' A group with no items writes no WHERE clause at all rather than an empty one.
		If Me.WhereSearchGroup IsNot Nothing AndAlso Me.WhereSearchGroup.HasItems() Then
			sqlCmd.AddWhereClauseFromSearchGroup(Me.WhereSearchGroup, True)
		End If
	End Sub
	Private Sub GetQuery_Construct_GroupBy(ByVal sqlCmd As ICommandBuilder)
		' Group-by fields reuse the select-list routine, but without column aliases.
		If Me.GroupByFieldList IsNot Nothing AndAlso Me.GroupByFieldList.Count > 0 Then
			sqlCmd.AddGroupByClause()
			AddFieldListToCommandBuilder(Me.GroupByFieldList, sqlCmd, False)
		End If
	End Sub
	Private Sub GetQuery_Construct_Having(ByRef sqlCmd As ICommandBuilder)
		If Me.HavingSearchGroup IsNot Nothing AndAlso Me.HavingSearchGroup.HasItems() Then
			sqlCmd.AddHavingClauseFromSearchGroup(Me.HavingSearchGroup, True)
		End If
	End Sub
	Private Sub GetQuery_Construct_OrderBy(ByVal sqlCmd As ICommandBuilder)

		' The getter creates the list if needed, so the Count check is what leaves ORDER BY out
		' when there are no sort items.
		If Me.OrderBySortItemList IsNot Nothing AndAlso Me.OrderBySortItemList.Count > 0 Then
			sqlCmd.AddOrderByFromSortList(Me.OrderBySortItemList)
		End If
	End Sub
#End Region

#Region "Help Statements"
	''' <summary>
	''' The leading space separates the table from the preceding FROM or JOIN keyword.
	''' </summary>
	Private Sub AddTableToCommandBuilder(ByVal table As TableWrapper, ByVal sqlCmd As ICommandBuilder)
		sqlCmd.AddRawSQLText(" ")
		sqlCmd.AddRawSQLText(table.TableName)

		If table.TableAlias IsNot Nothing Then
			sqlCmd.AddRawSQLText(" AS ")
			sqlCmd.AddRawSQLText(table.TableAlias)
		End If
	End Sub

	''' <summary>
	''' Qualifies the field with the table alias when there is one, otherwise with the table name,
	''' so "t.Id" or "Orders.Id"; a field with no Table is written bare.
	''' </summary>
	Private Sub AddQualifiedFieldToCommandBuilder(ByVal fld As FieldWrapper, ByVal sqlCmd As ICommandBuilder, ByVal isAddFieldAlias As Boolean)
		If fld.Table IsNot Nothing Then
			If fld.Table.TableAlias IsNot Nothing Then
				sqlCmd.AddRawSQLText(fld.Table.TableAlias)
			Else
				sqlCmd.AddRawSQLText(fld.Table.TableName)
			End If
			sqlCmd.AddRawSQLText(".")
		End If
		' Only the select list asks for aliases; the builder receives the name and alias through
		' AddFieldAsNewName, right after the qualifier.
		If isAddFieldAlias AndAlso Not fld.FieldAlias Is Nothing Then
			sqlCmd.AddFieldAsNewName(fld.FieldName, fld.FieldAlias)
		Else
			sqlCmd.AddRawSQLText(fld.FieldName)
		End If
	End Sub

	Private Sub AddFieldListToCommandBuilder(ByVal FieldList As List(Of FieldWrapper), ByVal sqlCmd As ICommandBuilder, ByVal isAddFieldAlias As Boolean)
		For Each fld As FieldWrapper In FieldList
			' A comma goes before each field that is not the same object as the list's first
			' entry, so n fields produce n-1 commas.
			If fld IsNot FieldList(0) Then
				sqlCmd.AddCommaToSQLText()
			End If
			Me.AddQualifiedFieldToCommandBuilder(fld, sqlCmd, isAddFieldAlias)
		Next
	End Sub
#End Region
End Class
