' Builds an in-memory sample work order with four time frames, TF-0 to TF-3, each holding work
' centers that point back to their frame. Only the first frame's work center is Open; all others
' are Closed.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders

Public Class WorkOrderTest

	Public Function GetWorkOrderModel() As ModelWorkOrder
		' The parameterless constructor leaves the order's ID as Guid.Empty, while each work
		' center gets a new GUID on every call.
		Dim myWO As New ModelWorkOrder
		Dim tm As New ModelTimeFrame(0, "TF-0")
		tm.WorkCenters = New List(Of ModelWorkCenter)
		Dim WC As New ModelWorkCenter(Guid.NewGuid, "Misson Control", WorkOrderMain.CurrentStatus.Open, 0)
		WC.TimeFrame = tm
		tm.WorkCenters.Add(WC)
		myWO.TimeFrames = New List(Of ModelTimeFrame)
		myWO.TimeFrames.Add(tm)

		tm = New ModelTimeFrame(1, "TF-1")
		tm.WorkCenters = New List(Of ModelWorkCenter)
		' TF-1 is the only frame with two work centers, given 0 and 1 as their last constructor
		' argument.
		WC = New ModelWorkCenter(Guid.NewGuid, "Rocket Prep", WorkOrderMain.CurrentStatus.Closed, 0)
		WC.TimeFrame = tm
		tm.WorkCenters.Add(WC)
		WC = New ModelWorkCenter(Guid.NewGuid, "Rocket Launch", WorkOrderMain.CurrentStatus.Closed, 1)
		WC.TimeFrame = tm
		tm.WorkCenters.Add(WC)
		myWO.TimeFrames.Add(tm)

		tm = New ModelTimeFrame(2, "TF-2")
		tm.WorkCenters = New List(Of ModelWorkCenter)
		WC = New ModelWorkCenter(Guid.NewGuid, "Rocket Recover", WorkOrderMain.CurrentStatus.Closed, 0)
		WC.TimeFrame = tm
		tm.WorkCenters.Add(WC)
		myWO.TimeFrames.Add(tm)

		tm = New ModelTimeFrame(3, "TF-3")
		tm.WorkCenters = New List(Of ModelWorkCenter)
		WC = New ModelWorkCenter(Guid.NewGuid, "Misson Control", WorkOrderMain.CurrentStatus.Closed, 0)
		WC.TimeFrame = tm
		tm.WorkCenters.Add(WC)
		myWO.TimeFrames.Add(tm)

		Return myWO
	End Function

End Class
