Namespace Helpers.Utility.Billing

    ''' <summary>
    ''' Works out the part of a monthly recurring cost that falls in a billing range.
    ''' </summary>
    Public Class ProrateChargeManager

        ''' <summary>
        ''' The monthly cost times the quantity, for each calendar month the range touches, times the
        ''' share of that month's days the range covers (both dates counted). A range of whole
        ''' months gives the full monthly cost per month. The total is rounded to cents; a range
        ''' that ends before it starts costs nothing.
        ''' </summary>
        Public Function ProrateRecurringCost(ByVal monthlyCost As Decimal, ByVal quantity As Decimal, ByVal fromDate As Date, ByVal toDate As Date) As Decimal
            Dim startDay As Date = fromDate.Date
            Dim endDay As Date = toDate.Date
            If endDay < startDay Then Return 0D

            Dim total As Decimal = 0D
            Dim monthStart As New Date(startDay.Year, startDay.Month, 1)
            While monthStart <= endDay
                Dim daysInMonth As Integer = Date.DaysInMonth(monthStart.Year, monthStart.Month)
                Dim monthEnd As Date = monthStart.AddDays(daysInMonth - 1)
                Dim coveredFrom As Date = If(startDay > monthStart, startDay, monthStart)
                Dim coveredTo As Date = If(endDay < monthEnd, endDay, monthEnd)
                Dim coveredDays As Integer = CInt((coveredTo - coveredFrom).TotalDays) + 1
                total += monthlyCost * quantity * coveredDays / daysInMonth
                monthStart = monthStart.AddMonths(1)
            End While

            Return Math.Round(total, 2)
        End Function

    End Class

End Namespace
