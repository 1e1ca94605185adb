' Holds the fiscal year, billing period and account tables for the fiscal year menu, plus two
' literal aliases. Query code can name its account-total and bill-period-total sub-results with
' these aliases.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class FiscalYearMenuList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema
            Public Sub New()
            End Sub
            Public ReadOnly FiscalYear As New BillingFiscalYear
            Public ReadOnly BillingPeriod As New BillingPeriod
            Public ReadOnly Account As New BillingAccount
            ''' <summary>
            ''' These are plain strings, not table objects, so they act only as names inside the
            ''' generated query.
            ''' </summary>
            Public ReadOnly QueryAccountTotal As String = "QueryAccountTotal"
            Public ReadOnly QueryBillPeriodTotal As String = "QueryBillPeriodTotal"
        End Class

    End Class
End Class
End Namespace
