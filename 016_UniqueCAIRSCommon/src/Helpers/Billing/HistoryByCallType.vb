' Points the shared BaseCallHistory logic at the table of billed calls grouped by call type.
' AfterTableInitialized fills the inherited position fields from this table's schema and sets -1
' for the directory number and organization columns it lacks. The Fn properties return the column
' names for the history link, cost, mission cost, minutes and call count. Reading FnOrgGUID on
' this type always throws.
Imports Unique.CoreBase

Namespace Helpers.Billing

	Public Class HistoryByCallType
		Inherits BaseCallHistory(Of Schema.BilledAssignmentCallsByType)

		Public Sub New(p_schBilledAssignmentCallsByType As Schema.BilledAssignmentCallsByType, dtBilledAssignmentCallsByType As DataTable)
			MyBase.New(p_schBilledAssignmentCallsByType, dtBilledAssignmentCallsByType)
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
			' With no table nothing is looked up, so the positions keep whatever values they
			' already held.
			If m_dtData Is Nothing Then Exit Sub

			'Cache the column positions.
			'These will make reading the fields much faster.
			m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.GUID, False))
			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.BilledHistoryGUID, False))
			m_posCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Cost, False))
			m_posMissionCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Mission_Funded_Cost, False))
			m_posCallCount = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Call_Count, False))
			m_posTotalMinutes = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Total_Minutes, False))
			m_posCallType = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Call_Type, False))
			m_posTypeOfServiceGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.TypeOfServiceGUID, False))
			' -1 is not a valid column index, so it marks both missing columns rather than
			' pointing them at column 0.
			m_posDirectoryNumber = -1
			m_posOrgGUID = -1
		End Sub

		Public Overrides ReadOnly Property FnBilledHistoryGuid As String
			Get
				' Same field name as the position lookup above, returned as a name for callers
				' that work by column name.
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.BilledHistoryGUID, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Cost, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnMissionCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Mission_Funded_Cost, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalMinutes As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Total_Minutes, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalCalls As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByType.Fields.Call_Count, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnOrgGUID As String
			Get
				' Throws because this table has no organization column; its position is set to -1
				' above.
				Throw New NotImplementedException("FnOrgGUID is not implemented in " & Me.GetType.ToString)
			End Get
		End Property

	End Class

End Namespace
