' Describes the billing report template table. GetFields starts from the base report template
' fields and appends billing-specific columns, and DBFields caches the result in m_DbFields on
' first read. The constraint, foreign-key and index methods each look up this table in the passed
' DataSet by TableName, so that table must already be in the DataSet. Column names come from the
' AdditionalFields member names through ToString, so those names and the database columns must
' stay in step.
Option Explicit On
Option Infer On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class BillingReportTemplate
	Inherits BaseReportTemplate
	Implements IClsDatabaseSchema

#Region " Auto Generated Code - SUBJECT TO CHANGE"

	''' <summary>
	''' This name is the key used for every DataSet table lookup below and is the prefix for
	''' qualified column names.
	''' </summary>
	Public ReadOnly Property TableName() As String
		Get
			Return TblName
		End Get
	End Property

	Public NotOverridable Overrides ReadOnly Property TableOrViewName() As String
		Get
			Return TableName
		End Get
	End Property

	Protected Function DropDownReportSelection() As DBField.DropdownManagerClass

		' The enum type supplies the dropdown choices; an empty exclusion list means every
		' ReportSelection value is offered.
		Dim X As New DBField.DropdownManagerClass(GetType(DTO.Table.BillingReportTemplate.ReportSelection))
		X.LstEnumExcludedValues = New List(Of Object)
		Return X

	End Function

	''' <summary>
	''' Offers every OrgLimitScope value, with no exclusion list set.
	''' </summary>
	Protected Function DropDownOrganizationLimitScope() As DBField.DropdownManagerClass
		Return New DBField.DropdownManagerClass(GetType(DTO.Table.BillingReportTemplate.OrgLimitScope))

	End Function
	''' <summary>''' Legacy Support ''' </summary>
	Private Function DropdownYesNoBoth() As DBField.DropdownManagerClass

		' Backs the Mission_Funded column, whose stored Byte picks yes, no or both.
		Return New DBField.DropdownManagerClass(GetType(DTO.Table.BillingReportTemplate.YesNoBoth))

	End Function

	'***************************************
	'ADDITIONAL FIELDS SPECIFIC OT THIS TABLE
	'***************************************
	Protected NotOverridable Overrides Function GetFields() As DBFieldCollection

		' Assigning to m_DbFields here means the appended columns end up in the same collection
		' that DBFields caches and returns.
		m_DbFields = MyBase.GetFields()

		'**************************************************************************
		'YOUR ADDITIONAL FIELD SCHEMA CODE GOES HERE - UPDATE CONFIG/ADDITIONALFIELDS
		'**************************************************************************

		m_DbFields.Add(New DBField(TableName, AdditionalFields.Report_Selection.ToString, True, GetType(Int16), 0, DbFieldDefault.RequiredField, , , , "The report that the user wants to generate.", , DropDownReportSelection))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Fiscal_Year.ToString, True, GetType(String), 4, , , , , "The primary action that provides the data for this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Start_Billing_End_Date.ToString, True, GetType(Date), 0, , , , , "The start of the range of billing end dates to include in this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.End_Billing_End_Date.ToString, True, GetType(Date), 0, , , , , "The end of the range of billing end dates to include in this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Report_Detail.ToString, True, GetType(Byte), 0, DbFieldDefault.RequiredField, , , , "Determines if the report includes details, totals, or both.", , DropDownReportDetails))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Exclude_Zero_Cost.ToString, True, GetType(Boolean), 0, DbFieldDefault.RequiredField, , , , "Determines whether or not official accounts are included in this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Exclude_Official.ToString, True, GetType(Boolean), 0, , , , , "Determines whether or not official accounts are included in this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Exclude_Unofficial.ToString, True, GetType(Boolean), 0, , , , , "Determines whether or not unofficial accounts are included in this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Show_Separate_Call_Types.ToString, True, GetType(Boolean), 0, , , , , "Determines whether or not call types are divided into separate columns for this report."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Show_Separate_Vendor_Charges.ToString, True, GetType(Boolean), 0, , , , , "Determines whether or not vendors are divided into separate columns for this report."))
		' The relationship objects passed here only describe the link on the field; the DataSet
		' foreign keys are created separately in CreateForeignKeyConstraints.
		m_DbFields.Add(New DBField(TableName, AdditionalFields.BillingAccountGUID.ToString, False, GetType(Guid), 0, , Unique.CAIRS.Common.Schema.BillingAccount.GUIDRelationship(True, Nothing), , , "An optional account number to search on."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.TCOGuid.ToString, False, GetType(Guid), 0, , Unique.CAIRS.Common.Schema.TCOMain.GUIDRelationship("TCO"), , , "An optional TCO to search on.  Only accounts owned by this TCO will be returned."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.OrganizationGUID.ToString, False, GetType(Guid), 0, , Unique.CAIRS.Common.Schema.OrgData.GUIDRelationship(Nothing), , , "An optional organization to search on.  Only accounts under this organization will be returned."))
		' Stored as a Byte chosen from OrgLimitScope, and read together with OrganizationGUID.
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Organization_Limit_Scope.ToString, False, GetType(Byte), 0, , , , , "Determines how the selected organization will limit the results returned for the report.", , DropDownOrganizationLimitScope))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.AccountCategoryGUID.ToString, False, GetType(Guid), 0, , Unique.CAIRS.Common.Schema.BillingAccountCategory.GUIDRelationship, , , "An optional search for accounts under a specific category."))
		' Mission_Funded is a required Byte chosen from the YesNoBoth dropdown.
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Mission_Funded.ToString, True, GetType(Byte), 0, DbFieldDefault.RequiredField, , , , "A search to determine whether mission-funded accounts and/or non mission-funded accounts are included.", , DropdownYesNoBoth))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.BilledHistoryGUID.ToString, False, GetType(Guid), 0, , , , , "A reference to the specific bill to load the report for."))
		m_DbFields.Add(New DBField(TableName, AdditionalFields.Portal_Generation_Option.ToString, False, GetType(Byte), 0, , , , , "Options for generating report to subscriber portal during the Deliver Bills process.", , DropdownExportFileType))
		' Read by the 018 billing report; nullable, False when not set.
		m_DbFields.Add(New DBField(TableName, AdditionalFields.IncludeUnofficialLines.ToString, False, GetType(Boolean), 0, DbFieldDefault.False, , , , "Determines whether or not unofficial lines are included in this report."))
		' This column is named from ReportTemplate.Fields, not AdditionalFields, so FnAdditional
		' and the AdditionalFields indexer cannot reach it; use the two-argument indexer instead.
		m_DbFields.Add(New DBField(TableName, ReportTemplate.Fields.Report_Directory.ToString, False, GetType(String), 255))

		' The same collection is both stored in m_DbFields and returned, so callers of GetFields
		' and DBFields see one instance.
		Return m_DbFields

	End Function

	''' <summary>
	''' The first read builds the collection through GetFields, and later reads return the cached
	''' m_DbFields.
	''' </summary>
	Public ReadOnly Property DBFields() As DBFieldCollection
		Get
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return (m_DbFields)
		End Get
	End Property

	''' <summary>
	''' Hands the base class the same cached collection as DBFields, so both views stay the same.
	''' </summary>
	Public NotOverridable Overrides ReadOnly Property DataFields() As DBFieldCollection
		Get
			Return DBFields
		End Get
	End Property

	''' <summary>
	''' The two single-column unique constraints let no two rows in this table share a GUID or a
	''' Report_Name. Passing False to Fn gives the bare column name that the DataSet needs.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		'********************************************************************************
		' FIELDS TO BE SET BY USER
		'********************************************************************************
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(DTO.Table.BaseReportTemplate.Fields.GUID, False)})
		' Uniqueness of Report_Name is checked per table, so the name must be unique among billing
		' report templates.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(DTO.Table.BaseReportTemplate.Fields.Report_Name, False)})

	End Sub

	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' The account, TCO and organization links use Rule.None for both rules. The billed-history
		' link cascades its first rule, so removing a billed-history row also removes the
		' templates that point at it.
		Call BillingAccount.RelateToBillingAccount(dsNew, TableName, FnAdditional(AdditionalFields.BillingAccountGUID), Rule.None, Rule.None)
		Call TCOMain.RelateToTCOGuid(dsNew, TableName, FnAdditional(AdditionalFields.TCOGuid), Rule.None, Rule.None)
		Call OrgData.RelateToOrganizationGUID(dsNew, TableName, FnAdditional(AdditionalFields.OrganizationGUID), Rule.None, Rule.None)
		Call BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, FnAdditional(AdditionalFields.BilledHistoryGUID), Rule.Cascade, Rule.None)

	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		'********************************************************************************
		' FIELDS TO BE SET BY USER
		'********************************************************************************
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnAdditional(AdditionalFields.BillingAccountGUID)})
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnAdditional(AdditionalFields.TCOGuid)})
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnAdditional(AdditionalFields.OrganizationGUID)})
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnAdditional(AdditionalFields.BilledHistoryGUID)})

	End Sub
	''' <summary>
	''' Looks the field up by the enum member name, so it only works while the column name in
	''' GetFields equals that name.
	''' </summary>
	Default Public ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As AdditionalFields) As DBField
		Get
			Return (DBFields.Item(WhichField.ToString))
		End Get
	End Property
	''' <summary>
	''' The column name of a ReportTemplate.Fields member, with this table's name and a dot in
	''' front when IncludeTableInName is set. The billing report template display sorts by it.
	''' </summary>
	Default Public ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As ReportTemplate.Fields, ByVal IncludeTableInName As Boolean) As String
		Get
			If IncludeTableInName Then Return TableName & "." & WhichField.ToString
			Return WhichField.ToString
		End Get
	End Property
	''' <summary>
	''' Builds the name straight from the enum member and does not consult the DBField. For example,
	''' FnAdditional(TCOGuid, True) gives TableName &amp; ".TCOGuid".
	''' </summary>
	Public ReadOnly Property FnAdditional(ByVal WhichField As AdditionalFields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim f As String = WhichField.ToString
			If IncludeTableInName Then f = TableName & "." & f
			Return (f)
		End Get
	End Property

	Public Function SQLJoinAdditional(ByVal WhichField As AdditionalFields, ByVal [Operator] As String, ByVal Value As String) As String

		Return (FnAdditional(WhichField, True) & [Operator] & Value)

	End Function

	Public ReadOnly Property Description() As String
		Get
			' Assigning to the property name sets the value the getter returns.
			Description = "Enter table description"
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return (True)
		End Get
	End Property

#End Region ' " Auto Generated Code - SUBJECT TO CHANGE"

	''' <summary>
	''' Builds a ReportTemplate instance only to read its table name and GUID column. It then adds a
	''' foreign key from p_TableToRelate.p_FieldToRelate to that GUID using the given delete and
	''' update rules.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

		Dim X As New ReportTemplate
		ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, X.TableName, p_FieldToRelate, X.Fn(DTO.Table.BaseReportTemplate.Fields.GUID, False), DeleteRule, "", UpdateRule)

	End Sub

	''' <summary>
	''' The relationship is keyed on the GUID column and lists ReportTemplateBaseName as its single
	''' extra column.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

		Dim X As New ReportTemplate
		Return New DBField.SchemaRelationship(X, Fields.GUID.ToString, New String() {Fields.ReportTemplateBaseName.ToString})

	End Function

    ''' <summary>
    ''' Each member name is used as a column name, so renaming a member renames the column it maps
    ''' to.
    ''' </summary>
    Public Enum AdditionalFields
        Report_Selection
        Fiscal_Year
        Start_Billing_End_Date
        End_Billing_End_Date
        Report_Detail
        Exclude_Zero_Cost
        Exclude_Official
        Exclude_Unofficial
        Show_Separate_Call_Types
        Show_Separate_Vendor_Charges
        BillingAccountGUID
        TCOGuid
        OrganizationGUID
        Organization_Limit_Scope
        AccountCategoryGUID
        Mission_Funded
        BilledHistoryGUID
        Portal_Generation_Option
        IncludeUnofficialLines
    End Enum
End Class
End Namespace
