' Builds the work-order part of the equipment category report as a derived table aliased
' "mainQuery", joining each work order to its site, organization, billing account, building and
' workflow. The same field-list routine serves two callers: BuildMainQuery writes the inner SELECT
' with table-qualified names, and BuildParentQueryFields gives the outer query the same columns by
' plain name. MainQueryOrderGuid exposes the aliased work order GUID so the category sub-queries
' can correlate on it. Column choice and join shape are both driven by the MainQuerySchema created
' in the constructor.
Imports Unique.Utilities.Reflection
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base.Display
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.WorkOrder.Report.EquipmentCategory

Partial Friend Class MainQueryByCategory
	Inherits BaseQuery

#Region "Construction"

	''' <summary>
	''' Creates the schema holder here, so every Fn* property and builder below can use Info right
	''' after construction.
	''' </summary>
	Public Sub New(ByVal p_cmdCategory As CmdEquipmentReportCategory)
		MyBase.New(p_cmdCategory)
		Info = New MainQuerySchema()
	End Sub

	''' <summary>
	''' Holds the table definitions that all column names and joins in this class are read from.
	''' </summary>
	Private m_info As MainQuerySchema

	Private Property Info() As MainQuerySchema
		Get
			Return m_info
		End Get
		Set(ByVal Value As MainQuerySchema)
			m_info = Value
		End Set
	End Property

	''' <summary>
	''' Alias of the derived table written by BuildMainQuery; outer SELECT and correlated
	''' sub-queries must use this same text.
	''' </summary>
	Private ReadOnly Property MainQueryName() As String
		Get
			Return "mainQuery"
		End Get
	End Property

	''' <summary>
	''' Qualifies the work order GUID column with the "mainQuery" alias, so a query outside the
	''' parentheses can reference it, as the sub-query WHERE clauses do.
	''' </summary>
	Public ReadOnly Property MainQueryOrderGuid() As String
		Get
			Return String.Concat(MainQueryName, ".", Me.FnOrderGuid)
		End Get
	End Property

#End Region

#Region "Built-in Fields and Properties"

	Public ReadOnly Property FnOrderNumber() As String
		Get
			Return Info.SchWorkOrder.Fn(WorkOrderMain.Fields.Order_Number)
		End Get
	End Property

	Public ReadOnly Property FnOrderGuid() As String
		Get
			Return Info.SchWorkOrder.Fn(WorkOrderMain.Fields.GUID)
		End Get
	End Property

	Public ReadOnly Property FnSiteGuid() As String
		Get
			Return Info.SchWorkOrder.Fn(WorkOrderMain.Fields.SiteGUID)
		End Get
	End Property

	Public ReadOnly Property FnOrgGuid() As String
		Get
			Return Info.SchWorkOrder.Fn(WorkOrderMain.Fields.OrganizationGUID)
		End Get
	End Property

#End Region

#Region "Build - Main Query"

	''' <summary>
	''' Writes "(SELECT ... FROM ...) AS mainQuery", with table-qualified columns because inside the
	''' parentheses several joined tables share column names such as GUID.
	''' </summary>
	Public Sub BuildMainQuery(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		sqlBuilder.AddLineFeed()
		sqlBuilder.AddRawSQLText("(")
		BuildMainQuery_Select(sqlBuilder, True)
		BuildMainQuery_From(sqlBuilder)
		sqlBuilder.AddRawSQLText(") AS ")
		sqlBuilder.AddRawSQLText(MainQueryName)
	End Sub

	''' <summary>
	''' Fills the outer query's list with the same columns in the same order, but unqualified, since
	''' outside the derived table they are reached through its alias.
	''' </summary>
	Public Sub BuildParentQueryFields(ByVal lstSelect As List(Of IDisplayField))
		BuildMainQuery_Select(lstSelect, False)
	End Sub

#Region "Select"

	''' <summary>
	''' Builds the display list, then turns it into plain select fields for the command builder.
	''' </summary>
	Private Sub BuildMainQuery_Select(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal p_includeTableName As Boolean)
		Dim lstSelect As New List(Of Base.Display.IDisplayField)()
		BuildMainQuery_Select(lstSelect, p_includeTableName)
		sqlBuilder.AddSelectClauseWithFieldList(DynamicDisplay.ConvertDisplayListToSelectList(lstSelect))
	End Sub
	''' <summary>
	''' Column order here sets the order of the report columns; the three GUIDs come first and are
	''' hidden, so rows keep their keys without showing them.
	''' </summary>
	Private Sub BuildMainQuery_Select(ByVal lstSelect As List(Of IDisplayField), ByVal p_includeTableName As Boolean)


		lstSelect.Add(BuildHiddenDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.GUID, p_includeTableName), Info.SchWorkOrder, GetType(Guid)))
		lstSelect.Add(BuildHiddenDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.SiteGUID, p_includeTableName), Info.SchWorkOrder, GetType(Guid)))
		lstSelect.Add(BuildHiddenDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.OrganizationGUID, p_includeTableName), Info.SchWorkOrder, GetType(Guid)))

		lstSelect.Add(BuildDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.Order_Number, p_includeTableName), Info.SchWorkOrder, GetType(String)))
		lstSelect.Add(BuildDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.Open_Date, p_includeTableName), Info.SchWorkOrder, GetType(DateTime)))
		lstSelect.Add(BuildDisplayField(Info.SchWorkOrder.Fn(WorkOrderMain.Fields.Close_Date, p_includeTableName), Info.SchWorkOrder, GetType(DateTime)))
		lstSelect.Add(BuildDisplayField(Info.SchWorkFlow.Fn(WorkFlowMain.Fields.WorkFlow_Name, p_includeTableName), Info.SchWorkFlow, GetType(String)))

		' The status column is built separately because its expression changes depending on the
		' caller.
		Dim fieldName As String = Info.SchWorkOrder.Fn(WorkOrderMain.Fields.Current_Status, p_includeTableName)
		Dim statusField As IDisplayField = BuildDisplayField(fieldName, Info.SchWorkOrder, GetType(String))
		' Only the inner SELECT swaps in the enum-to-text expression, with "(Unknown)" as fallback
		' text; the parent list refers to that column by name rather than repeating the
		' conversion.
		If p_includeTableName Then statusField.FieldExpression = CreateViewFieldFromEnum(String.Empty, fieldName, GetType(WorkOrderMain.CurrentStatus), "(Unknown)")
		lstSelect.Add(statusField)

		lstSelect.Add(BuildDisplayField(Info.SchSite.Fn(Schema.Site.Fields.Site, p_includeTableName), Info.SchSite, GetType(String)))
		lstSelect.Add(BuildDisplayField(Info.SchBuilding.Fn(Schema.Building.Fields.Building_Name, p_includeTableName), Info.SchBuilding, GetType(String)))

		' The translation source is set explicitly to "OrgData" and the field name, replacing the
		' table-or-view name BuildDisplayField would otherwise use.
		Dim orgNameDef As IDisplayField = BuildDisplayField(Info.SchOrg.Fn(OrgData.Fields.Organization_Name, p_includeTableName), Info.SchOrg, GetType(String))
		orgNameDef.Customization.TableNameTranslationSource = "OrgData"
		orgNameDef.Customization.FieldNameTranslationSource = OrgData.Fields.Organization_Name.ToString()
		lstSelect.Add(orgNameDef)

		lstSelect.Add(BuildDisplayField(Info.SchOrg.Fn(OrgData.Fields.Organization_Path, p_includeTableName), Info.SchOrg, GetType(String)))

		lstSelect.Add(BuildDisplayField(Info.SchBillingAccount.Fn(BillingAccount.Fields.Account_Number, p_includeTableName), Info.SchBillingAccount, GetType(String)))

	End Sub

	''' <summary>
	''' Shared recipe for a visible column: read-only for existing records, typed for display, and
	''' translated against the schema's table or view name.
	''' </summary>
	Private Function BuildDisplayField(ByVal fieldName As String, ByVal schemaRef As Utilities.IClsDataDefinition, ByVal dataType As Type) As IDisplayField
		Dim sqlField As ISelectField = SelectField.CreateMatching(fieldName)
		Dim displayField As IDisplayField = New DisplayField(sqlField)
		displayField.SystemReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
		displayField.SystemVisibility = BaseDisplayCustomization.Visibility.TrueValue
		displayField.SystemDataType = dataType
		displayField.Customization.TableNameTranslationSource = schemaRef.TableOrViewName
		Return displayField
	End Function

	''' <summary>
	''' Same as BuildDisplayField but hidden, so key columns travel with each row without being
	''' shown.
	''' </summary>
	Private Function BuildHiddenDisplayField(ByVal fieldName As String, ByVal schemaRef As Utilities.IClsDataDefinition, ByVal dataType As Type) As IDisplayField
		Dim displayField As IDisplayField = BuildDisplayField(fieldName, schemaRef, dataType)
		displayField.SystemVisibility = BaseDisplayCustomization.Visibility.FalseValue
		Return displayField
	End Function

#End Region

#Region "From"

	''' <summary>
	''' Site is an inner join, so work orders without a matching site drop out; the other tables are
	''' left outer joins, so a missing organization, account, building or workflow yields NULL
	''' columns instead of losing the order.
	''' </summary>
	Private Sub BuildMainQuery_From(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
		sqlBuilder.AddFromClause()

		' Only the first join passes True; the later joins attach to the work order table already
		' placed by this one.
		sqlBuilder.AddRawSQLText(SQLInnerJoin(Info.SchWorkOrder.TableName, Info.SchWorkOrder.Fn(WorkOrderMain.Fields.SiteGUID), _
													 Info.SchSite.TableName, Info.SchSite.Fn(Schema.Site.Fields.GUID), True))

		sqlBuilder.AddRawSQLText(SQLLeftOuterJoin(Info.SchWorkOrder.TableName, Info.SchWorkOrder.Fn(WorkOrderMain.Fields.OrganizationGUID), _
									 Info.SchOrg.TableName, Info.SchOrg.Fn(OrgData.Fields.GUID)))

		sqlBuilder.AddRawSQLText(SQLLeftOuterJoin(Info.SchWorkOrder.TableName, Info.SchWorkOrder.Fn(WorkOrderMain.Fields.AccountGUID), _
									Info.SchBillingAccount.TableName, Info.SchBillingAccount.Fn(BillingAccount.Fields.GUID)))

		sqlBuilder.AddRawSQLText(SQLLeftOuterJoin(Info.SchWorkOrder.TableName, Info.SchWorkOrder.Fn(WorkOrderMain.Fields.BuildingGUID), _
											 Info.SchBuilding.TableName, Info.SchBuilding.Fn(Schema.Building.Fields.GUID)))

		sqlBuilder.AddRawSQLText(SQLLeftOuterJoin(Info.SchWorkOrder.TableName, Info.SchWorkOrder.Fn(WorkOrderMain.Fields.WorkFlowGUID), _
											 Info.SchWorkFlow.TableName, Info.SchWorkFlow.Fn(WorkFlowMain.Fields.GUID)))


	End Sub

#End Region

#End Region

End Class
End Namespace
