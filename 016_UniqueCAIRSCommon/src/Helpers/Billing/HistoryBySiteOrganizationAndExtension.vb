' Wraps a call-summary table of billed assignment calls, grouped by site, organization and
' extension, for the shared call-history base class. The constructors only pass the schema, table
' or data set to the base. Once the base has a table, AfterTableInitialized looks up the column
' ordinal for each schema field and stores it in the position fields the base declares. The Fn
' overrides give the base the column names that match these fields. The positions must be set
' before any row value is read through them.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.CAIRS.Billing

Namespace Helpers.Billing

	Public Class HistoryBySiteOrganizationAndExtension
		Inherits BaseCallHistory(Of BilledAssignmentCallsBySiteOrganizationAndExtension)
#Region " Constructor "
		Public Sub New(ByVal p_sch As BilledAssignmentCallsBySiteOrganizationAndExtension, ByVal dtCallSummary As DataTable)
			MyBase.New(p_sch, dtCallSummary)
		End Sub
		Public Sub New(ByVal dtCallSummary As DataTable)
			MyBase.New(dtCallSummary)
		End Sub

		Public Sub New(ByVal dsMain As DataSet)
			MyBase.New(dsMain)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

#End Region

#Region " Properties "

#Region " Table/Row Overloads "


		''' <summary>
		''' Looks up each field's column once, by its schema name, so later row access can use the
		''' stored ordinal instead of the name.
		''' </summary>
		Protected Overrides Sub AfterTableInitialized()
			' With no table there is nothing to look up, so all position fields keep their earlier
			' values.
			If m_dtData Is Nothing Then Exit Sub

			' Initialize field positions
			m_posGUID = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.GUID))
			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.BilledHistoryGUID))
			' The view's Total_Cost and Mission_Funded_Cost columns stand for the base class's
			' cost and mission cost.
			m_posCost = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Cost))
			m_posMissionCost = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Mission_Funded_Cost))
			m_posCallCount = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Call_Count))
			m_posTotalMinutes = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Minutes))
			m_posCallType = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Call_Type))
			m_posTypeOfServiceGUID = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.TypeOfServiceGUID))
			m_posDirectoryNumber = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Directory_Number))
			m_posOrgGUID = GetColumnPosition(SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.OrgGUID))
		End Sub

#End Region

#End Region

		''' <summary>
		''' These names come from the same schema fields as the positions above, so lookups by name
		''' and by position find the same column.
		''' </summary>
		Public Overrides ReadOnly Property FnBilledHistoryGuid As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.BilledHistoryGUID)
			End Get
		End Property

		Public Overrides ReadOnly Property FnCost As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Cost)
			End Get
		End Property

		Public Overrides ReadOnly Property FnMissionCost As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Mission_Funded_Cost)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalMinutes As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Total_Minutes)
			End Get
		End Property

		''' <summary>
		''' Call_Count is the column behind the base class's total-calls name.
		''' </summary>
		Public Overrides ReadOnly Property FnTotalCalls As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.Call_Count)
			End Get
		End Property

		Public Overrides ReadOnly Property FnOrgGUID As String
			Get
				Return SchemaRef.Fn(BilledAssignmentCallsBySiteOrganizationAndExtension.Fields.OrgGUID)
			End Get
		End Property
	End Class

End Namespace
