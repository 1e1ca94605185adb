' Returns every CurrentStatus value as a list, in the order Enum.GetValues gives, which is sorted
' by the values' unsigned magnitude.
Namespace WorkOrders
	Public Class WorkFlowType
		Public Shared Function GetStatusCode() As List(Of Schema.WorkOrderMain.CurrentStatus)
			Dim tmpListOfstates As New List(Of Schema.WorkOrderMain.CurrentStatus)
			For i As Integer = 0 To [Enum].GetValues(GetType(Schema.WorkOrderMain.CurrentStatus)).Length - 1
				tmpListOfstates.Add([Enum].GetValues(GetType(Schema.WorkOrderMain.CurrentStatus)).GetValue(i))
			Next
			Return tmpListOfstates
		End Function
	End Class
End Namespace
