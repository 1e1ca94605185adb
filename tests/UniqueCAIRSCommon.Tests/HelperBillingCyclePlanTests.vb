' Checks how BillingCyclePlan finds a fiscal year's start and end dates from a table of billing
' cycles. NewPlan builds the table from the schema and AddCycle fills one row per cycle.
' GetFiscalYearStartDate and GetFiscalYearEndDate take the year as a string.
Imports CyclePlanHelper = Unique.CAIRS.Common.Helpers.Utility.Billing.BillingCyclePlan
Imports Unique.CAIRS.Common.Schema

Public Class HelperBillingCyclePlanTests

    ''' <summary>
    ''' A plan of three quarterly cycles: two in fiscal year 2020 (October 2019 to June 2020) and
    ''' one in fiscal year 2021.
    ''' </summary>
    Private Shared Function NewPlan() As CyclePlanHelper
        Dim dt As DataTable = Utility.GetDataTableFromSchema(New Schema.BillingCyclePlan(), False, False)
        AddCycle(dt, 1, #10/1/2019#, #12/31/2019#)
        AddCycle(dt, 2, #1/1/2020#, #6/30/2020#)
        AddCycle(dt, 3, #10/1/2020#, #12/31/2020#)
        Return New CyclePlanHelper(dt)
    End Function

    Private Shared Sub AddCycle(dt As DataTable, sequence As Byte, fromDate As Date, toDate As Date)
        Dim dr As DataRow = dt.NewRow()
        dr(Schema.BillingCyclePlan.Fields.GUID.ToString) = Guid.NewGuid()
        dr(Schema.BillingCyclePlan.Fields.Sequence.ToString) = sequence
        dr(Schema.BillingCyclePlan.Fields.From_Date.ToString) = fromDate
        dr(Schema.BillingCyclePlan.Fields.To_Date.ToString) = toDate
        ' Billing and due dates follow the cycle end by one and 30 days; e.g. a cycle ending
        ' 12/31/2019 bills on 1/1/2020 and is due 1/30/2020.
        dr(Schema.BillingCyclePlan.Fields.Billing_Date.ToString) = toDate.AddDays(1)
        dr(Schema.BillingCyclePlan.Fields.Due_Date.ToString) = toDate.AddDays(30)
        dr(Schema.BillingCyclePlan.Fields.Account_Type.ToString) = CByte(BillingAccount.Account_Type.Official)
        dt.Rows.Add(dr)
    End Sub

    <Fact>
    Public Sub AFiscalYearRunsFromItsFirstCycleToItsLastCycle()
        Dim plan As CyclePlanHelper = NewPlan()
        Assert.Equal(#10/1/2019#, plan.GetFiscalYearStartDate("2020"))
        ' Fiscal year 2020 ends 6/30/2020, the last day of cycle 2, not 9/30/2020, since its
        ' cycles stop there.
        Assert.Equal(#6/30/2020#, plan.GetFiscalYearEndDate("2020"))
        Assert.Equal(#10/1/2020#, plan.GetFiscalYearStartDate("2021"))
    End Sub

    <Fact>
    Public Sub AFiscalYearWithoutCyclesRunsFromOctoberToSeptember()
        Dim plan As CyclePlanHelper = NewPlan()
        ' No cycle falls in 2022, so the year falls back to 1 October 2021 through 30 September
        ' 2022.
        Assert.Equal(#10/1/2021#, plan.GetFiscalYearStartDate("2022"))
        Assert.Equal(#9/30/2022#, plan.GetFiscalYearEndDate("2022"))
    End Sub

End Class
