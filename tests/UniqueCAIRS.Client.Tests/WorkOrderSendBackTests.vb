Imports Unique.CAIRS.Common.Schema

''' <summary>A work order sent back to an earlier work center (clsWorkOrder.SendWorkOrderBack).</summary>
Public Class WorkOrderSendBackTests

    ''' <summary>
    ''' Centers A (time frame 1) and B (2) are completed and C (3) is active; the order is sent back to A with the
    ''' reset-intermediate option: B, between A and C, is to be redone, so it is Pending, in the object and in its row.
    ''' </summary>
    <Fact>
    Public Sub SendingBackWithResetLeavesTheIntermediateCenterPending()
        Dim model As New Unique.Utilities.ModelState("WorkOrder.SELECT")
        model.HashTable("WorkOrderGUID") = Guid.NewGuid()
        Dim order As New CAIRS.clsWorkOrder(model, New HashSet(Of Guid), Nothing)
        Dim data As New DataSet()
        Dim centers As DataTable = data.Tables.Add(View.WorkCenterView.ViewNameShared)
        centers.Columns.Add(View.WorkCenterView.Fields.WorkCenterGUID.ToString, GetType(Guid))
        centers.Columns.Add(View.WorkCenterView.Fields.Current_Status.ToString, GetType(Integer))
        Dim header As DataTable = data.Tables.Add(View.WorkOrderStatic.ViewNameShared)
        header.Columns.Add(View.WorkOrderStatic.Fields.Current_Time_Frame.ToString, GetType(Byte))
        header.Rows.Add(3)
        order.MainDataSet = data
        order.WorkCenterList = New List(Of CAIRS.clsWorkCenter)
        For Each c In {New With {.Name = "A", .TF = 1, .Status = WorkOrderMain.CurrentStatus.Completed},
                       New With {.Name = "B", .TF = 2, .Status = WorkOrderMain.CurrentStatus.Completed},
                       New With {.Name = "C", .TF = 3, .Status = WorkOrderMain.CurrentStatus.Active}}
            Dim wc As New CAIRS.clsWorkCenter(c.Name, True, order) With {.Name = c.Name, .TimeFrame = c.TF, .ControlKeyGUID = Guid.NewGuid()}
            wc.WorkCenterGUID = wc.ControlKeyGUID
            wc.WorkCenterStatus = c.Status
            centers.Rows.Add(wc.ControlKeyGUID, CInt(c.Status))
            order.WorkCenterList.Add(wc)
        Next
        order.ActiveWorkCenter = order.WorkCenterList(2)

        order.SendWorkOrderBack("A", order.WorkCenterList(0).ControlKeyGUID.ToString, True)

        Assert.Equal(WorkOrderMain.CurrentStatus.Pending, order.WorkCenterList(1).WorkCenterStatus)
        Assert.Equal(CInt(WorkOrderMain.CurrentStatus.Pending), CInt(centers.Rows(1)(View.WorkCenterView.Fields.Current_Status.ToString)))
        Assert.Equal(WorkOrderMain.CurrentStatus.Active, order.WorkCenterList(0).WorkCenterStatus)
    End Sub

End Class
