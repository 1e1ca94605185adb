' Names the billing run, billing period and billing period invoice tables for the discrepancy
' transfer history view. The invoice table sits under the member name Transfer.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceDiscrepancyTransferHistory
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly BillingRun As New BillingPeriodRun
            Public ReadOnly BillingPeriod As New BillingPeriod
            Public ReadOnly Transfer As New BillingPeriodInvoice
        End Class
    End Class
End Class
End Namespace
