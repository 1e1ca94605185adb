Imports Unique.CAIRS.Common.Schema
Imports CAIRS.BillingCyclePlanBinding

''' <summary>The billing cycle plan window's period rows (CyclePlanDateList, as FrmBillingCyclePlanDetail binds them).</summary>
Public Class BillingCyclePlanDatesTests

    <Fact>
    Public Sub AStartEditThatMovesTheEndAlsoMovesTheBillAndDueDates()
        ' Three periods of a plan as BillingCyclePlan.SELECT hands them over, with a bill 10 and a due date 20 days after each end.
        Dim sch As New BillingCyclePlan
        Dim t As New DataTable(sch.TableName)
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.GUID, False), GetType(Guid))
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.Sequence, False), GetType(Byte))
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.From_Date, False), GetType(Date))
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.To_Date, False), GetType(Date))
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.Billing_Date, False), GetType(Date))
        t.Columns.Add(sch.Fn(BillingCyclePlan.Fields.Due_Date, False), GetType(Date))
        t.Rows.Add(Guid.NewGuid, CByte(1), #1/1/2010#, #1/31/2010#, #2/10/2010#, #2/20/2010#)
        t.Rows.Add(Guid.NewGuid, CByte(2), #2/1/2010#, #2/28/2010#, #3/10/2010#, #3/20/2010#)
        t.Rows.Add(Guid.NewGuid, CByte(3), #3/1/2010#, #12/31/2010#, #1/10/2011#, #1/20/2011#)
        Dim ds As New DataSet
        ds.Tables.Add(t)
        Dim plan As New PlanPropertyData With {.NumberOfDaysUntilBillingDateAfterEndDate = 10, .NumberOfDaysUntilDueDateAfterEndDate = 20}
        Dim periods As New CyclePlanDateList(plan, New Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan(ds).GetAllRowValues())

        ' The second period's start goes to Feb 26, two days before its end, so its end is reset to 5 days after the start.
        periods(1).StartDay = 26

        Assert.Equal(#3/3/2010#, periods(1).EndDate)
        Assert.Equal(#3/13/2010#, periods(1).BillDate)
        Assert.Equal(#3/23/2010#, periods(1).DueDate)
    End Sub

End Class
