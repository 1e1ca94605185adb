' Points the shared BaseCallHistory logic at the table of billed calls grouped by both call type
' and directory number. AfterTableInitialized fills the inherited position fields from this
' table's schema, including call type, type of service and directory number, and sets only the
' organization position to -1. The Fn properties return the column names for the history link,
' cost, mission cost, minutes and call count, and FnOrgGUID always throws.
Imports Unique.CoreBase

Namespace Helpers.Billing

	Public Class HistoryByCallTypeAndExtension
		Inherits BaseCallHistory(Of Schema.BilledAssignmentCallsByTypeAndExtension)

		''' <summary>
		''' The parameter names are carried over from the call-type helper, but the schema and table
		''' are the type-and-extension ones.
		''' </summary>
		Public Sub New(p_schBilledAssignmentCallsByType As Schema.BilledAssignmentCallsByTypeAndExtension, dtBilledAssignmentCallsByType As DataTable)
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
			' Without a table no position is looked up.
			If m_dtData Is Nothing Then Exit Sub

			'Cache the column positions.
			'These will make reading the fields much faster.
			m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.GUID, False))
			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.BilledHistoryGUID, False))
			m_posCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Cost, False))
			m_posMissionCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Mission_Funded_Cost, False))
			m_posCallCount = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Call_Count, False))
			m_posTotalMinutes = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Total_Minutes, False))
			m_posCallType = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Call_Type, False))
			m_posTypeOfServiceGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.TypeOfServiceGUID, False))
			' The directory number exists here, unlike in HistoryByCallType, so it gets a real
			' position.
			m_posDirectoryNumber = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Directory_Number, False))
			' -1 marks the absent organization column instead of leaving it pointing at column 0
			' or a stale index.
			m_posOrgGUID = -1
		End Sub

		Public Overrides ReadOnly Property FnBilledHistoryGuid As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.BilledHistoryGUID, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Cost, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnMissionCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Mission_Funded_Cost, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalMinutes As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Total_Minutes, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalCalls As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByTypeAndExtension.Fields.Call_Count, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnOrgGUID As String
			Get
				' This table has no organization column, so asking for its name throws.
				Throw New NotImplementedException("FnOrgGUID is not implemented in " & Me.GetType.ToString)
			End Get
		End Property

	End Class

End Namespace
