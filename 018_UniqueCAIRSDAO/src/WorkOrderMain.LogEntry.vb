Partial Public Class WorkOrderMain

    ''' <summary>
    ''' Writes one WorkOrderActivity row for the order: the signed-in user, now, the message, the
    ''' order's current status and the given log source. Goes through the WorkOrderActivity DAO's
    ''' insert, as DAOBase.WriteActivityLog does for scheduled actions.
    ''' </summary>
    Private Sub CreateLogEntryForSingleOrder(order As Common.Helpers.Table.WorkOrder.Main.FieldValueClass,
                                             message As String,
                                             source As DTO.Table.WorkOrderActivity.LogSource)
        Dim schActivity As New Common.Schema.WorkOrderActivity
        Dim activityDAO As New WorkOrderActivity

        Dim msInsert As New Utilities.ModelState("WorkOrderActivity.INSERT.BEGIN")
        activityDAO.Do_InsertBegin(msInsert, m_UserPrivs)

        Dim dt As DataTable = DirectCast(msInsert.HashTable("DataSet"), DataSet).Tables(0)
        Dim row As DataRow = dt.NewRow
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.GUID)) = Guid.NewGuid
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.UserGUID)) = m_UserPrivs.UserGUID
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.OrderGUID)) = order.GUID
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.Activity_Date)) = DateAndTime.Now
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.Activity_Note)) = message
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.Order_Status)) = order.CurrentStatus
        row.Item(schActivity.Fn(Common.Schema.WorkOrderActivity.Fields.SrcCode)) = source
        dt.Rows.Add(row)

        msInsert.ActionKey = "WorkOrderActivity.INSERT"
        activityDAO.Do_Insert(msInsert, m_UserPrivs)
    End Sub

End Class
