' Tests ProrateRecurringCost. Whole months cost the monthly cost times the quantity, and a part
' month costs its share of that month's days. The result is rounded to two places, and a range
' ending before it starts costs nothing.
Imports Unique.CAIRS.Common.Helpers.Utility.Billing

Public Class HelperProrateChargeTests

    <Fact>
    Public Sub AWholeMonthCostsTheMonthlyCostTimesTheQuantity()
        Dim mgr As New ProrateChargeManager()
        ' One whole 31-day month at 30 times a quantity of 2 gives 60.
        Assert.Equal(60D, mgr.ProrateRecurringCost(30D, 2D, #3/1/2024#, #3/31/2024#))
    End Sub

    <Fact>
    Public Sub APartMonthCostsItsShareOfTheMonthsDays()
        Dim mgr As New ProrateChargeManager()
        ' April has 30 days: the 16th to the 30th is 15 of them.
        Assert.Equal(15D, mgr.ProrateRecurringCost(30D, 1D, #4/16/2024#, #4/30/2024#))
        ' 31 days of January plus 14 of February's 29 (2024).
        Assert.Equal(Math.Round(29D + 29D * 14D / 29D, 2), mgr.ProrateRecurringCost(29D, 1D, #1/1/2024#, #2/14/2024#))
    End Sub

    <Fact>
    Public Sub ARangeEndingBeforeItStartsCostsNothing()
        Dim mgr As New ProrateChargeManager()
        Assert.Equal(0D, mgr.ProrateRecurringCost(30D, 1D, #5/2/2024#, #5/1/2024#))
    End Sub

End Class
