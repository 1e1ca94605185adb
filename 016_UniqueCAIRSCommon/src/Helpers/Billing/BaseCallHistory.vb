' Declares one call-history billing record: its cost, call count, minutes and mission cost, the
' GUIDs it links to, and the DataTable and current DataRow it is bound to.
Namespace Helpers.Billing
	Public Interface BaseCallHistory
		Property Guid() As System.Guid
		Property BilledHistoryGUID() As System.Guid
		Property Cost() As Decimal
		Property CallCount() As Integer
		Property TotalMinutes() As Double
		Property CallType() As String
		Property DirectoryNumber() As String
		Property OrgGUID() As System.Guid
		Property TypeOfServiceGUID() As System.Guid
		''' <summary>
		''' CallType, DirectoryNumber, OrgGUID and TypeOfServiceGUID each have a matching read-only
		''' Has flag.
		''' </summary>
		ReadOnly Property HasCallType() As Boolean
		ReadOnly Property HasDirectoryNumber() As Boolean
		ReadOnly Property HasOrgGuid() As Boolean
		ReadOnly Property HasTypeOfService() As Boolean
		ReadOnly Property TableName() As String
		Property CurrentRow() As DataRow
		Property Table() As DataTable
		''' <summary>
		''' Fn-prefixed properties return column names as strings.
		''' </summary>
		ReadOnly Property FnBilledHistoryGuid() As String
		ReadOnly Property FnCost() As String
		ReadOnly Property FnTotalMinutes() As String
		ReadOnly Property FnTotalCalls() As String
		ReadOnly Property FnOrgGUID() As String
		Property MissionCost() As Decimal
		ReadOnly Property FnMissionCost() As String
	End Interface
End Namespace
