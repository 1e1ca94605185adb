' Points the shared BaseCallHistory logic at the table of billed calls grouped by directory number
' alone. AfterTableInitialized looks up the positions of the history link, cost, mission cost,
' call count, minutes and directory number. It sets call type, type of service and organization to
' -1. The Fn properties name the same cost and count columns, and FnOrgGUID always throws.
Imports Unique.CoreBase

Namespace Helpers.Billing

	Public Class HistoryByExtension
		Inherits BaseCallHistory(Of Schema.BilledAssignmentCallsByExtension)

		''' <summary>
		''' The parameter names come from the call-type helper; the types are the by-extension
		''' schema and table.
		''' </summary>
		Public Sub New(p_schBilledAssignmentCallsByType As Schema.BilledAssignmentCallsByExtension, dtBilledAssignmentCallsByType As DataTable)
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
			' A null table leaves every position unset.
			If m_dtData Is Nothing Then Exit Sub

			'Cache the column positions.
			'These will make reading the fields much faster.
			m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.GUID, False))
			m_posBilledHistoryGUID = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID, False))
			m_posCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Cost, False))
			m_posMissionCost = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Mission_Funded_Cost, False))
			m_posCallCount = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Call_Count, False))
			m_posTotalMinutes = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Total_Minutes, False))
			' This table carries no call type or type of service, so both positions are -1, not a
			' real index.
			m_posCallType = -1
			m_posTypeOfServiceGUID = -1
			' The directory number is the grouping column here, so it gets a real position.
			m_posDirectoryNumber = GetColumnPosition(SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Directory_Number, False))
			m_posOrgGUID = -1
		End Sub

		Public Overrides ReadOnly Property FnBilledHistoryGuid As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.BilledHistoryGUID, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnCost As String
			Get
				' Cost here comes from the Cost field; the site-and-organization helper uses
				' Total_Cost instead.
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Cost, False)
			End Get
		End Property


		Public Overrides ReadOnly Property FnMissionCost As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Mission_Funded_Cost, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalMinutes As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Total_Minutes, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnTotalCalls As String
			Get
				Return SchemaRef.Fn(Schema.BilledAssignmentCallsByExtension.Fields.Call_Count, False)
			End Get
		End Property

		Public Overrides ReadOnly Property FnOrgGUID As String
			Get
				' Throws, matching the -1 organization position above.
				Throw New NotImplementedException("FnOrgGUID is not implemented in " & Me.GetType.ToString)
			End Get
		End Property

	End Class

End Namespace
