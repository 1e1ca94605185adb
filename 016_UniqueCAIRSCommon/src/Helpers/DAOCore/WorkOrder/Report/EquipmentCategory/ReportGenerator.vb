' Builds the work-order equipment and service report by category as a searchable query. The
' constructor wires one category command into a main query and a sub query. GenerateReport passes
' this object to a SearchableQueryManager, which builds the command through the ISearchableQuery
' members implemented here. The model state's hash table is the shared channel: it supplies search
' text, sort order, load-on-demand paging and a GUID, and it receives the resulting DataSet and
' record count. The helper classes below hold schema objects and the pivot expression for each
' category's cost or quantity column.
Imports Unique.CAIRS.Common.CommonBase.Interfaces
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base.Display
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Helpers.Table.Setting.System
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.WorkOrder.Report.EquipmentCategory
	''' <summary>
	''' BuildQuery and GetFinalSelectList read the field lists that Initialize fills, so Initialize
	''' must have run before the command is built.
	''' </summary>
	Public Class ReportGenerator : Inherits DisposableBase : Implements ISearchableQuery

		Private m_queryManager As SearchableQueryManager
		Private m_daoManager As IDAOManager

		Private m_cmdCategory As CmdEquipmentReportCategory
		''' <summary>
		''' Both queries share the same category command, and the sub query also receives the main
		''' query, so they stay consistent.
		''' </summary>
		Private ReadOnly m_mainQuery As MainQueryByCategory
		Private ReadOnly m_subQuery As SubQueryByCategory

		Private m_modelState As ModelState
		Private m_privs As IPrivileges
		Private m_lstSelect As List(Of IDisplayField)
		Private m_lstDisplay As List(Of IDisplayField)
		''' <summary>
		''' Created once from the model state. HasSummary chooses the table name and whether Total_
		''' columns are added.
		''' </summary>
		Private m_summaryInfo As ISearchableSummary

		Public Sub New(ByVal p_modelState As ModelState, ByVal p_privs As IPrivileges)
			m_privs = p_privs
			m_modelState = p_modelState
			m_summaryInfo = SearchableSummaryProperties.CreateFromModelState(m_modelState)

			' A single general DAO manager serves both for creating the command builder and for
			' filling the result.
			m_daoManager = DAOFactory.CreateGeneralDAOManager()

			m_cmdCategory = New CmdEquipmentReportCategory
			m_mainQuery = New MainQueryByCategory(m_cmdCategory)
			m_subQuery = New SubQueryByCategory(m_cmdCategory, m_mainQuery)

		End Sub

		Public Sub GenerateReport()
			' A new query manager is created on each call, so every run rebuilds the command from
			' the current model state.
			m_queryManager = New SearchableQueryManager(Me)

			Using myCmd = m_queryManager.BuildCommandFromQuery()
				Dim ds As DataSet

				' With search on demand, only the schema is filled. The report table then has its
				' columns but no rows are loaded.
				If UseSearchOnDemand Then
					ds = New DataSet()
					Dim dtReport = m_daoManager.FillManager.FillSchema(myCmd, VirtualReportTableName)
					ds.Tables.Add(dtReport)
				Else
					ds = m_daoManager.FillManager.FillDataSet(myCmd, VirtualReportTableName)
				End If

				' Tables(0) is the report table in both branches, since each DataSet holds exactly
				' one table.
				DynamicDisplay.ApplyDisplay(ds.Tables(0), m_lstDisplay)
				m_modelState.HashTable("DataSet") = ds

				If m_queryManager.UseLoadOnDemand Then
					' The total is counted only when a request flag is present. The flag is
					' removed so the next call on the same model state does not count again.
					If m_modelState.HashTable.Contains("LoadOnDemand_Request") Then
						m_modelState.HashTable.Remove("LoadOnDemand_Request")
						m_modelState.HashTable("LoadOnDemand_RecordCount") = m_queryManager.GetTotalRecords(m_daoManager)
					End If
				End If
			End Using
		End Sub

		Private ReadOnly Property DisplayKey() As String
			Get
				Return VirtualReportTableName & ".Report"
			End Get
		End Property

		''' <summary>
		''' With a summary, the name is "WorkOrderEquipmentAndServiceReportSummary" and DisplayKey
		''' becomes "WorkOrderEquipmentAndServiceReportSummary.Report". Without one, both drop
		''' "Summary".
		''' </summary>
		Private ReadOnly Property VirtualReportTableName() As String
			Get
				If SummaryInfo.HasSummary Then
					Return "WorkOrderEquipmentAndServiceReportSummary"
				Else
					Return "WorkOrderEquipmentAndServiceReport"
				End If
			End Get
		End Property

		Public Sub Initialize() Implements ISearchableQuery.Initialize
			' Rebuilt on each call, with the main query's fields first and the sub query's fields
			' after them. This is the full select list of the inner query.
			m_lstSelect = New List(Of IDisplayField)
			m_mainQuery.BuildParentQueryFields(m_lstSelect)
			m_subQuery.BuildParentQueryFields(m_lstSelect)

			Dim myDynamicProperties = New DynamicProperties(DisplayKey, m_lstSelect, m_privs, m_modelState)

			Dim myDD = New DynamicDisplay()
			' The display list reflects the configured display for this table and user. It drives
			' the final select, user search and formatting of the result.
			m_lstDisplay = myDD.LoadDisplay(myDynamicProperties, VirtualReportTableName)

			If SummaryInfo.HasSummary Then
				Dim additionalSelectFields = New List(Of ISelectField)
				For Each displayField As IDisplayField In m_lstDisplay
					' Hidden fields get no total.
					If displayField.VisibleResolved = False Then Continue For

					'Only total the cost fields
					If displayField.SystemDataType = GetType(Decimal) Then
						' For example, a visible Decimal field with expression Amount adds a
						' summed column named Total_Amount.
						Dim selectField As ISelectField = Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching(displayField.FieldExpression, SQLAggregateFunction.Sum)
						selectField.NameAs = "Total_" & selectField.FieldExpression
						additionalSelectFields.Add(selectField)
					End If
				Next

				' Replaces any earlier list, and is set only when a summary is requested.
				Me.SummaryInfo.AdditionalSelectFields = additionalSelectFields
			End If
		End Sub

		Private Function AddSearchCriteria(ByVal sqlBuilder As ICommandBuilder, ByVal tableAlias As String) As Boolean Implements ISearchableQuery.AddSearchCriteria
			Dim strSearch_SearchText = StringManip.ObjectToString(m_modelState.HashTable("SearchController_SearchText"))
			' The group joins its items with AND, so the site limit, org limit and user search
			' must all hold.
			Dim myGroup = New Group(SearchOperator.AND)
			m_privs.AddLimitBySiteIfApplicable(myGroup, tableAlias, m_mainQuery.FnSiteGuid)
			m_privs.AddLimitByOrgIfApplicable(myGroup, tableAlias, m_mainQuery.FnOrgGuid)

			' The search text matches against the display fields, not the full select list.
			m_queryManager.AddUserSearchGroupIfApplicable(myGroup, strSearch_SearchText, m_lstDisplay)

			'Sql clause
			If myGroup.HasItems Then
				sqlBuilder.AddWhereClauseFromSearchGroup(myGroup)
				Return True
			Else
				' False means neither privileges nor search text produced any condition, so no
				' where clause was added.
				Return False
			End If
		End Function

		Private Sub BuildQuery(ByVal sqlBuilder As ICommandBuilder) Implements ISearchableQuery.BuildQuery
			' The inner select uses every query field, while GetFinalSelectList narrows the outer
			' result to the display list.
			Dim lstSelect = DynamicDisplay.ConvertDisplayListToSelectList(m_lstSelect)
			sqlBuilder.AddSelectClauseWithFieldList(lstSelect)
			sqlBuilder.AddFromClause()

			' The main query's parts are added before the sub query's, after the FROM clause has
			' been opened.
			m_mainQuery.BuildMainQuery(sqlBuilder)
			m_subQuery.BuildSubQuery(sqlBuilder)
		End Sub

		Private Function CreateCommandBuilder() As ICommandBuilder Implements ISearchableQuery.CreateCommandBuilder
			Return m_daoManager.CreateCommandBuilder()
		End Function

		Public Function GetFinalSelectList(ByVal sqlBuilder As ICommandBuilder) As List(Of Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField) Implements ISearchableQuery.GetFinalSelectList
			' The builder argument is not used. The final columns depend only on the display list.
			Return DynamicDisplay.ConvertDisplayListToSelectList(m_lstDisplay)
		End Function

		Private Function GetSortList(ByVal sqlBuilder As ICommandBuilder) As List(Of Global.Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem) Implements ISearchableQuery.GetSortList
			Dim myOrderByClause = StringManip.ObjectToString(m_modelState.HashTable("OrderByClause"))
			' The user's order comes first. Order number and order GUID are appended as
			' tie-breakers, so rows with equal sort keys keep a fixed order between load-on-demand
			' blocks.
			Dim lstSort = sqlBuilder.ParseOrderByClause(myOrderByClause)

			lstSort.Add(New SortItem(m_mainQuery.FnOrderNumber))
			lstSort.Add(New SortItem(m_mainQuery.FnOrderGuid))

			Return lstSort
		End Function

		Protected Overrides Sub DoDispose()
			' Only the category command is disposed here. The main and sub queries just hold a
			' reference to it.
			ObjectHelper.DisposeExistingObject(m_cmdCategory)
			m_cmdCategory = Nothing
		End Sub

		Private ReadOnly Property LoadOnDemandBlockSizeOverride() As Integer? Implements ISearchableQuery.LoadOnDemandBlockSizeOverride
			Get
				Return ConvHelper.TryInteger(m_modelState.HashTable.Item("LoadOnDemand_BlockSizeOverwrite"))
			End Get
		End Property

		Private Property LoadOnDemandBlockSize() As Integer? Implements ISearchableQuery.LoadOnDemandBlockSize
			Get
				Return ConvHelper.TryInteger(m_modelState.HashTable.Item("LoadOnDemand_BlockSize"))
			End Get
			Set(ByVal value As Integer?)
				' Nothing removes the entry instead of storing it, so later reads find it absent.
				If value.HasValue Then
					m_modelState.HashTable("LoadOnDemand_BlockSize") = value.Value
				Else
					If m_modelState.HashTable.Contains("LoadOnDemand_BlockSize") Then m_modelState.HashTable.Remove("LoadOnDemand_BlockSize")
				End If

			End Set
		End Property

		Private ReadOnly Property LoadOnDemandStartRecord() As Integer Implements ISearchableQuery.LoadOnDemandStartRecord
			Get
				' Falls back to 0 when the entry cannot be read as an integer.
				Return ConvHelper.TryInteger(m_modelState.HashTable.Item("LoadOnDemand_StartRecordNumber"), 0)
			End Get
		End Property

		Private ReadOnly Property SupportsLoadOnDemand() As Boolean Implements ISearchableQuery.SupportsLoadOnDemand
			Get
				' Load on demand is offered when either a request flag or a start record is
				' present in the model state.
				Return m_modelState.HashTable.Contains("LoadOnDemand_Request") OrElse m_modelState.HashTable.Contains("LoadOnDemand_StartRecordNumber")
			End Get
		End Property

		Private ReadOnly Property SupportsSearchOnDemand() As Boolean Implements ISearchableQuery.SupportsSearchOnDemand
			Get
				Return ConvHelper.TryBoolean(m_modelState.HashTable.Item("SearchController_UseSearchOnDemand"), False)
			End Get
		End Property

		Private ReadOnly Property UseSearchOnDemand() As Boolean Implements ISearchableQuery.UseSearchOnDemand
			Get
				' An empty GUID entry always forces search on demand. Otherwise it needs the
				' setting on and blank search text. For example, setting True with text "" gives
				' True, and with text "abc" gives False.
				If m_modelState.HashTable.Contains("GUID") AndAlso GuidHelper.ObjectToGuid(m_modelState.HashTable.Item("GUID")) = Guid.Empty Then Return True
				If Not SupportsSearchOnDemand Then Return False

				Return StringManip.ObjectToCStr(m_modelState.HashTable.Item("SearchController_SearchText"), String.Empty) = String.Empty
			End Get
		End Property

		Public ReadOnly Property SummaryInfo() As ISearchableSummary Implements ISearchableQuery.SummaryInfo
			Get
				Return m_summaryInfo
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds the category command shared by the derived queries. The private setter means only the
	''' constructor assigns it.
	''' </summary>
	Friend MustInherit Class BaseQuery
		Private m_cmdCategory As CmdEquipmentReportCategory

		Protected Sub New(ByVal p_cmdCategory As CmdEquipmentReportCategory)
			CmdCategory = p_cmdCategory
		End Sub

		Protected Property CmdCategory As CmdEquipmentReportCategory
			Get
				Return m_cmdCategory
			End Get
			Private Set(value As CmdEquipmentReportCategory)
				m_cmdCategory = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Six schema objects are created once in the constructor. Their setters are private, so they
	''' cannot be replaced afterwards.
	''' </summary>
	Friend Class MainQuerySchema

		Private m_SchWorkOrder As Schema.WorkOrderMain
		Private m_SchSite As Schema.Site
		Private m_SchOrg As Schema.OrgData
		Private m_SchBillingAccount As Schema.BillingAccount
		Private m_SchBuilding As Schema.Building
		Private m_SchWorkFlow As Schema.WorkFlowMain

		Public Sub New()
			InitSchema()
		End Sub

		Private Sub InitSchema()
			SchWorkOrder = New Schema.WorkOrderMain()
			SchSite = New Schema.Site()
			SchOrg = New Schema.OrgData()
			SchBillingAccount = New Schema.BillingAccount()
			SchBuilding = New Schema.Building()
			SchWorkFlow = New Schema.WorkFlowMain()
		End Sub

		Public Property SchWorkOrder As Schema.WorkOrderMain
			Get
				Return m_SchWorkOrder
			End Get
			Private Set(value As Schema.WorkOrderMain)
				m_SchWorkOrder = value
			End Set
		End Property

		Public Property SchSite As Schema.Site
			Get
				Return m_SchSite
			End Get
			Private Set(value As Schema.Site)
				m_SchSite = value
			End Set
		End Property

		Public Property SchOrg As Schema.OrgData
			Get
				Return m_SchOrg
			End Get
			Private Set(value As Schema.OrgData)
				m_SchOrg = value
			End Set
		End Property

		Public Property SchBillingAccount As Schema.BillingAccount
			Get
				Return m_SchBillingAccount
			End Get
			Private Set(value As Schema.BillingAccount)
				m_SchBillingAccount = value
			End Set
		End Property

		Public Property SchBuilding As Schema.Building
			Get
				Return m_SchBuilding
			End Get
			Private Set(value As Schema.Building)
				m_SchBuilding = value
			End Set
		End Property

		Public Property SchWorkFlow As Schema.WorkFlowMain
			Get
				Return m_SchWorkFlow
			End Get
			Private Set(value As Schema.WorkFlowMain)
				m_SchWorkFlow = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Describes the pivot column, name and select expression, that one category contributes for
	''' its IncludedData mode.
	''' </summary>
	Friend Class SubQueryInfo

		Public PivotFieldName As String
		Public PivotSelect As String

		Private m_schCost As Schema.EquipmentServiceMain
		Private m_schBillableItem As Schema.EquipmentServiceItem
		Private m_schBASItem As Schema.EquipmentServiceAssignedItem
		Private m_schOrderAssoc As Schema.BilledAssignmentOrderAssoc
		Private m_schEquipType As Schema.EquipmentServiceType
		Private m_SchAssignment As Schema.BilledAssignment
		Private m_includeData As DTO.Table.EquipmentReportCategory.IncludedData

		Public Property IncludeData As DTO.Table.EquipmentReportCategory.IncludedData
			Get
				Return m_includeData
			End Get
			Private Set(value As DTO.Table.EquipmentReportCategory.IncludedData)
				m_includeData = value
			End Set
		End Property

		''' <summary>
		''' Quantity is multiplied by the adjusted one-time cost if present, else by the one-time
		''' cost, else by 0. With quantity 3 and cost 10 the result is 30; with adjusted cost 8 it
		''' is 24. All and One_Time_Cost_Only compute the same value but name it differently:
		''' "&lt;cost&gt;_Total" versus "Total_&lt;cost&gt;".
		''' </summary>
		Private Sub SetProperties()
			Dim pivotField As String = m_schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Quantity)

			Select Case IncludeData
				Case DTO.Table.EquipmentReportCategory.IncludedData.All
					PivotFieldName = m_schCost.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost) & "_Total"
					Dim pivotAdjField = m_schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost)

					PivotSelect = pivotField & " * " &
								  "CASE WHEN " & pivotAdjField & " IS NULL THEN ISNULL(" & m_schCost.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost) & ",0)" &
									  " ELSE " & pivotAdjField &
								  " END AS " & PivotFieldName
				Case DTO.Table.EquipmentReportCategory.IncludedData.One_Time_Cost_Only
					PivotFieldName = "Total_" & m_schCost.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost)
					Dim pivotAdjField = m_schBASItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost)

					PivotSelect = pivotField & " * " &
								  "CASE WHEN " & pivotAdjField & " IS NULL THEN ISNULL(" & m_schCost.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost) & ",0)" &
									  " ELSE " & pivotAdjField &
								  " END AS " & PivotFieldName
				Case DTO.Table.EquipmentReportCategory.IncludedData.Quantity_Only
					PivotFieldName = pivotField
					PivotSelect = PivotFieldName
				Case Else
					' Any other IncludedData value is rejected, so construction fails for unknown
					' modes.
					Throw New ArgumentException("Parameter value not recognized.  Parameter value = " & IncludeData.ToString)
			End Select

		End Sub

		''' <summary>
		''' The order matters: SetProperties reads the schema fields and IncludeData, so both must
		''' be set before it runs.
		''' </summary>
		Public Sub New(ByVal p_includeData As DTO.Table.EquipmentReportCategory.IncludedData)
			InitSchema()
			IncludeData = p_includeData
			SetProperties()
		End Sub

		Private Sub InitSchema()
			SchCost = New Schema.EquipmentServiceMain
			SchBillableItem = New Schema.EquipmentServiceItem
			SchBASItem = New Schema.EquipmentServiceAssignedItem
			SchOrderAssoc = New Schema.BilledAssignmentOrderAssoc
			SchEquipType = New Schema.EquipmentServiceType
			SchAssignment = New Schema.BilledAssignment
		End Sub

		Public Property SchBASItem As Schema.EquipmentServiceAssignedItem
			Get
				Return m_schBASItem
			End Get
			Private Set(value As Schema.EquipmentServiceAssignedItem)
				m_schBASItem = value
			End Set
		End Property

		Public Property SchBillableItem As Schema.EquipmentServiceItem
			Get
				Return m_schBillableItem
			End Get
			Private Set(value As Schema.EquipmentServiceItem)
				m_schBillableItem = value
			End Set
		End Property

		Public Property SchCost As Schema.EquipmentServiceMain
			Get
				Return m_schCost
			End Get
			Private Set(value As Schema.EquipmentServiceMain)
				m_schCost = value
			End Set
		End Property

		Public Property SchOrderAssoc As Schema.BilledAssignmentOrderAssoc
			Get
				Return m_schOrderAssoc
			End Get
			Private Set(value As Schema.BilledAssignmentOrderAssoc)
				m_schOrderAssoc = value
			End Set
		End Property

		Public Property SchEquipType As Schema.EquipmentServiceType
			Get
				Return m_schEquipType
			End Get
			Private Set(value As Schema.EquipmentServiceType)
				m_schEquipType = value
			End Set
		End Property

		Public Property SchAssignment As Schema.BilledAssignment
			Get
				Return m_SchAssignment
			End Get
			Set(value As Schema.BilledAssignment)
				m_SchAssignment = value
			End Set
		End Property
	End Class

	Friend Class EquipmentReportCategoryValue : Implements ICloneable
		Public GUID As Guid
		Public ReportCategory As String
		Public TranslatedName As String
		''' <summary>
		''' Cost or quantity; a stored All row is split into one value of each.
		''' </summary>
		Public IncludedData As DTO.Table.EquipmentReportCategory.IncludedData

		''' <summary>
		''' Letters are kept, other non-digits become underscores, and a digit gets an underscore
		''' before it only when the flag is False. The flag is set after every character, so only a
		''' leading digit is prefixed. For example, "1st Floor" becomes "_1st_Floor" and "Room 2"
		''' becomes "Room_2". ReportCategory must not be Nothing.
		''' </summary>
		Public Function GetTranslatedReportCategoryName() As String
			Dim myCharArray = ReportCategory.ToCharArray
			Dim myBuilder = New Text.StringBuilder(myCharArray.Length)
			Dim LastLetterWasUnderscore As Boolean

			For Each a In myCharArray
				If Char.IsLetter(a) Then
				ElseIf Char.IsNumber(a) Then
					If Not LastLetterWasUnderscore Then myBuilder.Append("_"c)
				Else
					a = "_"c
				End If

				myBuilder.Append(a)
				LastLetterWasUnderscore = True
			Next

			Return myBuilder.ToString
		End Function

		''' <summary>
		''' MemberwiseClone copies the fields shallowly. The fields are Guid, strings and an enum,
		''' so the copy shares nothing that can change.
		''' </summary>
		Public Function Clone() As EquipmentReportCategoryValue
			Return MemberwiseClone()
		End Function

		''' <summary>
		''' The ICloneable implementation forwards to the typed Clone.
		''' </summary>
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			Return Clone()
		End Function
	End Class

End Namespace
