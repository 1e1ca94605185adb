' Points the shared BaseCallHistory logic at the table of billed calls grouped by site and
' organization. AfterTableInitialized looks up positions for the history link, cost, mission cost,
' call count, minutes, call type, type of service and organization, and sets the directory number
' to -1. It is the only helper in these files whose FnOrgGUID returns a column name instead of
' throwing. Cost is read from the schema's Total_Cost field rather than a Cost field.
Imports Unique.CoreBase

Namespace Helpers.Billing

	Public Class HistoryBySiteAndOrganization
		Inherits BaseCallHistory(Of [Schema].BilledAssignmentCallsBySiteAndOrganization)

		''' <summary>
		''' Takes the schema and table as given and hands both to the base.
		''' </summary>
		Public Sub New(p_sch As Schema.BilledAssignmentCallsBySiteAndOrganization, dtBilledAssignmentCallsByType As DataTable)
			MyBase.New(p_sch, dtBilledAssignmentCallsByType)
		End Sub

		Public Sub New(dtBilledAssignmentCallsByType As DataTable)
			MyBase.New(dtBilledAssignmentCallsByType)
		End Sub

		Public Sub New(dsMain As DataSet)
			MyBase.New(dsMain)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

		Protected Overrides Sub AfterTableInitialized()
			' Without a table the lookups are skipped and no position is set.
			If m_dtData Is Nothing Then Exit Sub
			m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.GUID, False))
			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.BilledHistoryGUID, False))
			' Cost maps to the Total_Cost field; FnCost below returns the same name, so the
			' position and the name stay in step.
			m_posCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Total_Cost, False))
			m_posMissionCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Mission_Funded_Cost, False))
			m_posCallCount = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Call_Count, False))
			m_posTotalMinutes = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Total_Minutes, False))
			m_posCallType = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Call_Type, False))
			m_posTypeOfServiceGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.TypeOfServiceGUID, False))
			' There is no directory number column here, so -1 keeps it from indexing a real
			' column.
			m_posDirectoryNumber = -1
			' The organization column exists in this table, so it gets a real position.
			m_posOrgGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.OrgGUID, False))
		End Sub

		Public Overrides ReadOnly Property FnBilledHistoryGuid As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.BilledHistoryGUID, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Total_Cost, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnMissionCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Mission_Funded_Cost, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalMinutes As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Total_Minutes, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalCalls As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.Call_Count, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnOrgGUID As String
			Get
				' Returns the OrgGUID column name, the same field used for m_posOrgGUID above.
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsBySiteAndOrganization.Fields.OrgGUID, False)
			End Get
		End Property

	End Class

End Namespace
