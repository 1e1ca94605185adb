' Names the imported call, billing period, billing run and fiscal year tables for the view of
' imported calls already billed. The CallRecord member holds the imported-calls schema, not the
' CallRecord schema.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class ImportedCallRecordBilledByAccount
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub

            Public ReadOnly CallRecord As New BillingPeriodImportedCalls

            Public ReadOnly BillingPeriod As New BillingPeriod
            Public ReadOnly Run As New BillingPeriodRun
            Public ReadOnly FiscalYear As New BillingFiscalYear


        End Class
    End Class
End Class
End Namespace
