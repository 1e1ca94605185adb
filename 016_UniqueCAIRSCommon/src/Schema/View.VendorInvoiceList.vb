' Joins the vendor invoice to its vendor and currency exchange rate, and to the billing run and
' billing period invoice that record how it was billed.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly Invoice As New VendorInvoice
            Public ReadOnly Vendor As New Vendor
            Public ReadOnly Rate As New CurrencyExchangeRateMain

            Public ReadOnly Run As New BillingPeriodRun
            Public ReadOnly BilledInvoice As New BillingPeriodInvoice

        End Class
    End Class
End Class
End Namespace
