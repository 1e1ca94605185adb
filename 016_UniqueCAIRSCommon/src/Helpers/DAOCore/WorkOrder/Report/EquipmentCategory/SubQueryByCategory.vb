' Adds per-category cost and quantity columns, plus a total cost column, to the work-order report
' by appending OUTER APPLY sub-queries after the main derived table. Each sub-query walks from the
' work order association through billed assignments and items to equipment service costs, keeps
' rows for the current main-query order, and, for the two category kinds, pivots the sums into one
' column per category GUID. The parent-field methods then name those pivoted columns as
' "<kind>Query.[guid]", so the field lists and the SQL must come from the same CmdCategory values
' in the same order. The correlation on mainQuery means the main derived table has to appear
' before these applies in the FROM clause.
Imports Unique.Utilities.ADOMod
Imports Infragistics.Documents.Report.Table
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base.Display
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.WorkOrder.Report.EquipmentCategory

Partial Friend Class SubQueryByCategory
	Inherits BaseQuery

	''' <summary>
	''' The main query is kept only to read its aliased order GUID for the correlation in each WHERE
	''' clause.
	''' </summary>
	Public Sub New(ByVal p_cmdCategory As CmdEquipmentReportCategory, ByVal p_mainQuery As MainQueryByCategory)
		MyBase.New(p_cmdCategory)
		MainQuery = p_mainQuery
	End Sub

#Region "Build - Parent Query (Tie to source code)"

#Region "Select"

	''' <summary>
	''' Adds one-time cost columns, then quantity columns, then the total, in the same order
	''' BuildSubQuery emits the sub-queries.
	''' </summary>
	Public Sub BuildParentQueryFields(ByVal lstSelect As List(Of IDisplayField))
		BuildParentQueryFields(lstSelect, DTO.Table.EquipmentReportCategory.IncludedData.One_Time_Cost_Only)
		BuildParentQueryFields(lstSelect, DTO.Table.EquipmentReportCategory.IncludedData.Quantity_Only)
		lstSelect.Add(BuildParentQueryTotalCostField())
	End Sub

	''' <summary>
	''' Uses the same GetValuesToInclude list as the pivot IN clause, so each column named here
	''' exists in the pivot output; an empty list adds no columns, matching the skipped sub-query.
	''' </summary>
	Private Sub BuildParentQueryFields(ByVal lstSelect As List(Of IDisplayField), ByVal includedData As DTO.Table.EquipmentReportCategory.IncludedData)
		ThrowErrorIfIncludeAll(includedData)

		Dim values As List(Of EquipmentReportCategoryValue) = CmdCategory.GetValuesToInclude(includedData)
		For Each value As EquipmentReportCategoryValue In values
			' For example, a quantity value whose GUID is g becomes "Quantity_OnlyQuery.[g]", the
			' pivot column of that sub-query.
			Dim selectFieldName As String = String.Concat(SubQueryName(includedData), ".[", value.GUID.ToString, "]")
			lstSelect.Add(BuildDisplayField(selectFieldName, value.TranslatedName, GetType(Decimal)))
		Next

	End Sub

	''' <summary>
	''' With the table name the result is "AllQuery.&lt;pivot field&gt;" for the parent query;
	''' without it, the bare pivot field name is used inside the total sub-query, so the outer and
	''' inner column names line up.
	''' </summary>
	Private Function BuildParentQueryTotalCostField(Optional ByVal includeTableName As Boolean = True) As IDisplayField
		'SubQueryName is swapped for ParentQuery name...Both will be the same in a Tie-to-Source field.
		Dim oneTimeTableName As String = String.Empty
		If includeTableName Then oneTimeTableName = String.Concat(SubQueryTotalCostName(), ".")
		Return BuildDisplayField(String.Concat(oneTimeTableName, FnOneTimeCostTotal), FnOneTimeCostTotal, GetType(Decimal))
	End Function

	''' <summary>
	''' Takes the column name from a SubQueryInfo built for All, the same one
	''' BuildSubQuery_MasterQuery uses for the total sub-query.
	''' </summary>
	Private ReadOnly Property FnOneTimeCostTotal() As String
		Get
			Dim subQryInfo As New SubQueryInfo(DTO.Table.EquipmentReportCategory.IncludedData.All)
			Return subQryInfo.PivotFieldName
		End Get
	End Property

	''' <summary>
	''' Gives "AllQuery", the alias that BuildSubQuery_PostQuery writes for the total sub-query.
	''' </summary>
	Private Function SubQueryTotalCostName() As String
		Return SubQueryName(DTO.Table.EquipmentReportCategory.IncludedData.All)
	End Function
	''' <summary>
	''' Unlike the main query's helper, the expression is set as raw text and the caption comes from
	''' the category's translated name instead of schema translation.
	''' </summary>
	Private Function BuildDisplayField(ByVal fieldName As String, ByVal translatedName As String, ByVal dataType As Type) As IDisplayField
		Dim displayField As IDisplayField = New DisplayField()
		displayField.FieldExpression = fieldName
		displayField.NameAs = translatedName
		displayField.SystemReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
		displayField.SystemVisibility = BaseDisplayCustomization.Visibility.TrueValue
		displayField.SystemDataType = dataType
		Return displayField
	End Function
#End Region

#End Region


#Region "Construction"

	''' <summary>
	''' Provides MainQueryOrderGuid for the correlated WHERE clause; it must be set before any
	''' sub-query is built.
	''' </summary>
	Private m_mainQuery As MainQueryByCategory

	Private Property MainQuery() As MainQueryByCategory
		Get
			Return m_mainQuery
		End Get
		Set(ByVal Value As MainQueryByCategory)
			m_mainQuery = Value
		End Set
	End Property

	''' <summary>
	''' Appends "Query" to the enum name, e.g. One_Time_Cost_Only gives "One_Time_Cost_OnlyQuery"
	''' and All gives "AllQuery"; parent fields rely on this same mapping.
	''' </summary>
	Private ReadOnly Property SubQueryName(ByVal includeData As DTO.Table.EquipmentReportCategory.IncludedData) As String
		Get
			Return String.Concat(includeData.ToString(), "Query")
		End Get
	End Property
#End Region

#Region "Build - Sub Query"

	Public Sub BuildSubQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		'Process Categories first so they will appear first in the lstSelect
		BuildSubQuery(sqlBuilder, DTO.Table.EquipmentReportCategory.IncludedData.One_Time_Cost_Only)
		BuildSubQuery(sqlBuilder, DTO.Table.EquipmentReportCategory.IncludedData.Quantity_Only)
		BuildOneTimeCostQuery(sqlBuilder)
	End Sub

	''' <summary>
	''' The total is a plain SUM over the unpivoted rows, wrapped in the same OUTER APPLY shell as
	''' the category sub-queries.
	''' </summary>
	Private Sub BuildOneTimeCostQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		Dim selectField As IDisplayField = BuildParentQueryTotalCostField(False)
		'Total Cost should not be converted into a category header.  It needs to be a total.
		selectField.AggregateType = Utilities.SQLAggregateFunction.SUM
		' Passes the SUM field so the apply returns a single aggregate row rather than "*".
		BuildSubQuery_PreQuery(sqlBuilder, selectField)

		BuildSubQuery_MasterQuery(sqlBuilder, DTO.Table.EquipmentReportCategory.IncludedData.All)
		BuildSubQuery_PostQuery(sqlBuilder, DTO.Table.EquipmentReportCategory.IncludedData.All)

	End Sub
	''' <summary>
	''' Each category kind gets its own apply because each pivots over a different set of category
	''' GUIDs.
	''' </summary>
	Private Sub BuildSubQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal includedData As DTO.Table.EquipmentReportCategory.IncludedData)
		ThrowErrorIfIncludeAll(includedData)

		Dim values As List(Of EquipmentReportCategoryValue) = CmdCategory.GetValuesToInclude(includedData)
		' With no values the PIVOT IN list would be empty and invalid, so nothing is written;
		' BuildParentQueryFields then also adds no columns for this kind.
		If values.Count = 0 Then
			Exit Sub
		End If
		BuildSubQuery_PreQuery(sqlBuilder)
		BuildSubQuery_MasterQuery(sqlBuilder, includedData)
		BuildSubQuery_PostQuery(sqlBuilder, includedData)

	End Sub

	''' <summary>
	''' All has no category values to pivot on; it goes only through BuildOneTimeCostQuery.
	''' </summary>
	Private Sub ThrowErrorIfIncludeAll(ByVal includedData As DTO.Table.EquipmentReportCategory.IncludedData)
		If includedData = DTO.Table.EquipmentReportCategory.IncludedData.All Then
			Throw New ArgumentException("All condition may not be used in this context.  Failed to generate sub-query")
		End If
	End Sub

#Region "Pre/Post"
	''' <summary>
	''' Category applies select every pivoted column, so the parent query can pick them by name.
	''' </summary>
	Private Sub BuildSubQuery_PreQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		BuildSubQuery_PreQuery(sqlBuilder, SelectField.CreateMatching("*"))
	End Sub

	''' <summary>
	''' Opens "OUTER APPLY (SELECT &lt;field&gt; FROM" and leaves it open; BuildSubQuery_PostQuery
	''' must later close it with ") AS &lt;alias&gt;".
	''' </summary>
	Private Sub BuildSubQuery_PreQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal selectField As ISelectField)
		sqlBuilder.AddLineFeed()
		' OUTER rather than CROSS, so a work order with no cost rows still appears, with NULL
		' category and total columns.
		sqlBuilder.AddOuterApplyClause()
		sqlBuilder.AddLineFeed()
		sqlBuilder.AddRawSQLText("(")

		Dim lstSelect As New List(Of ISelectField)(1)
		lstSelect.Add(selectField)

		sqlBuilder.AddSelectClauseWithFieldList(lstSelect)
		sqlBuilder.AddFromClause()
		sqlBuilder.AddLineFeed()
	End Sub

	''' <summary>
	''' The alias written here must match SubQueryName used by the parent fields.
	''' </summary>
	Private Sub BuildSubQuery_PostQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal includeData As DTO.Table.EquipmentReportCategory.IncludedData)
		sqlBuilder.AddRawSQLText(") AS ")
		sqlBuilder.AddRawSQLText(SubQueryName(includeData))
		sqlBuilder.AddLineFeed()

	End Sub

#End Region

#Region "Master"
	''' <summary>
	''' Writes "(SELECT ... FROM ... WHERE ...) AS SourceSubQuery" and then, for category kinds, a
	''' PIVOT over that source.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal p_includeData As DTO.Table.EquipmentReportCategory.IncludedData)
		Dim info As New SubQueryInfo(p_includeData)

		sqlBuilder.AddRawSQLText("(")

		BuildSubQuery_MasterQuery_Select(sqlBuilder, info)

		BuildSubQuery_MasterQuery_From(sqlBuilder, info)

		BuildSubQuery_MasterQuery_Where(sqlBuilder, info)

		' The source must be closed and aliased before the PIVOT clause that follows.
		sqlBuilder.AddRawSQLText(") AS SourceSubQuery")
		sqlBuilder.AddLineFeed()

		BuildSubQuery_MasterQuery_Pivot(sqlBuilder, info)

	End Sub

#Region "Select"
	''' <summary>
	''' For All only the pivot value column is selected, since it is summed directly; category kinds
	''' also need the order GUID and the category column that PIVOT groups on.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_Select(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		sqlBuilder.AddSelectClause()
		If info.IncludeData = DTO.Table.EquipmentReportCategory.IncludedData.All Then
			sqlBuilder.AddRawSQLText(info.PivotSelect)
		Else
			'If another table is joined to pull in a order number field, the GUID of the work order stored in the association table WorkOrderGUIDs must be used
			sqlBuilder.AddRawSQLText(info.SchOrderAssoc.Fn(BilledAssignmentOrderAssoc.Fields.WorkOrderGUID, True))
			sqlBuilder.AddCommaToSQLText()
			sqlBuilder.AddRawSQLText(info.PivotSelect)
			sqlBuilder.AddCommaToSQLText()

			BuildSubQuery_MasterQuery_Select_AddReportCategoryGuidField(sqlBuilder, info)
		End If
	End Sub

	''' <summary>
	''' Builds the category column the PIVOT spreads on: the cost's own category if set, else the
	''' service type's default, aliased back to the unqualified ReportCategoryGUID name.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_Select_AddReportCategoryGuidField(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		'Tie-to-Source
		Dim fieldName As String = info.SchCost.Fn(EquipmentServiceMain.Fields.ReportCategoryGUID, True)

		' A cost row with no category of its own would otherwise fall outside every pivot column;
		' the CASE moves it under its type's default category.
		sqlBuilder.AddRawSQLText("CASE WHEN ")
		sqlBuilder.AddSQLNullExpression(fieldName, " IS ")
		sqlBuilder.AddRawSQLText(" THEN ")
		sqlBuilder.AddRawSQLText(info.SchEquipType.Fn(EquipmentServiceType.Fields.DefaultReportCategoryGUID, True))
		sqlBuilder.AddRawSQLText(" ELSE ")
		sqlBuilder.AddRawSQLText(fieldName)
		sqlBuilder.AddRawSQLText(" END AS ")
		sqlBuilder.AddRawSQLText(info.SchCost.Fn(EquipmentServiceMain.Fields.ReportCategoryGUID))


	End Sub
#End Region

	''' <summary>
	''' All inner joins, so only association rows with a full chain through assignment, item, cost
	''' and service type contribute.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_From(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		sqlBuilder.AddFromClause()

		sqlBuilder.AddRawSQLText(SQLInnerJoin(info.SchOrderAssoc.TableName, info.SchOrderAssoc.Fn(BilledAssignmentOrderAssoc.Fields.BilledAssignmentGUID), _
													 info.SchAssignment.TableName, info.SchAssignment.Fn(BilledAssignment.Fields.GUID), True))

		sqlBuilder.AddRawSQLText(SQLInnerJoin(info.SchAssignment.TableName, info.SchAssignment.Fn(BilledAssignment.Fields.GUID), _
													 info.SchBASItem.TableName, info.SchBASItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)))

		sqlBuilder.AddRawSQLText(SQLInnerJoin(info.SchBASItem.TableName, info.SchBASItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), _
												 info.SchBillableItem.TableName, info.SchBillableItem.Fn(EquipmentServiceItem.Fields.GUID)))

		sqlBuilder.AddRawSQLText(SQLInnerJoin(info.SchBillableItem.TableName, info.SchBillableItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), _
												 info.SchCost.TableName, info.SchCost.Fn(EquipmentServiceMain.Fields.GUID)))

		sqlBuilder.AddRawSQLText(SQLInnerJoin(info.SchCost.TableName, info.SchCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), _
												 info.SchEquipType.TableName, info.SchEquipType.Fn(EquipmentServiceType.Fields.GUID)))


	End Sub

	''' <summary>
	''' Ties each sub-query to the current outer row via "mainQuery.&lt;order GUID&gt;", which is
	''' only visible when the main derived table comes earlier in the same FROM.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_Where(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		sqlBuilder.AddWhereClause()
		sqlBuilder.AddCompareFieldExpression(info.SchOrderAssoc.Fn(BilledAssignmentOrderAssoc.Fields.WorkOrderGUID, True), "=", MainQuery.MainQueryOrderGuid)
	End Sub

#Region "Pivot"
	''' <summary>
	''' Output of PIVOT is one row per remaining grouping column, with one column per listed
	''' category GUID.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_Pivot(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		sqlBuilder.AddLineFeed()
		' The total sub-query's SUM already collapses rows, so no pivot is needed.
		If info.IncludeData = DTO.Table.EquipmentReportCategory.IncludedData.All Then
			'Do nothing.   We already have the aggregate values.
		Else
			'now that we have what we need.   Lets turn it back into a singular dimension.
			sqlBuilder.AddPivotClause()
			sqlBuilder.AddLineFeed()
			sqlBuilder.AddRawSQLText("(")

			'NOTE: Some SQL parsers (well MS Access) will include the Field Name.
			'CCPro/LKG does not allow this format and so we add additionally as a select field.
			sqlBuilder.AddAggregateFieldWithoutRename(info.PivotFieldName, Utilities.SQLAggregateFunction.SUM)
			sqlBuilder.AddRawSQLText(" FOR ")
			sqlBuilder.AddRawSQLText(info.SchCost.Fn(EquipmentServiceMain.Fields.ReportCategoryGUID))
			BuildSubQuery_MasterQuery_Pivot_InClause(sqlBuilder, info)
			sqlBuilder.AddRawSQLText(") AS PivotQuery ")
		End If

	End Sub

	''' <summary>
	''' Emits " IN ([g1], [g2])" from the included values; bracketed GUIDs become the pivot column
	''' names the parent fields reference.
	''' </summary>
	Private Sub BuildSubQuery_MasterQuery_Pivot_InClause(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal info As SubQueryInfo)
		sqlBuilder.AddRawSQLText(" IN (")
		Dim values As List(Of EquipmentReportCategoryValue) = CmdCategory.GetValuesToInclude(info.IncludeData)
		Dim blnHasInclude As Boolean = False
		For Each value As EquipmentReportCategoryValue In values
			' The flag puts a comma before every value except the first, so two values give "[g1],
			' [g2]" with no trailing comma.
			If blnHasInclude Then sqlBuilder.AddCommaToSQLText()
			sqlBuilder.AddRawSQLText("[")
			sqlBuilder.AddRawSQLText(value.GUID.ToString())
			sqlBuilder.AddRawSQLText("]")
			blnHasInclude = True
		Next
		sqlBuilder.AddRawSQLText(")")
	End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
