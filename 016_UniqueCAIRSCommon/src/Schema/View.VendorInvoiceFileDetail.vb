' Defines two table sets for the invoice file detail view: one built from the vendor's own
' invoice, file and template tables, and one built from the billing period copies.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceFileDetail
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class UnbilledSchema
            Public Sub New()
            End Sub
            Public ReadOnly Invoice As New VendorInvoice
            Public ReadOnly File As New VendorInvoiceImportFile
            Public ReadOnly Template As New VendorMediaImportTemplate
            Public ReadOnly Billed As New BillingPeriodInvoice

        End Class

        ''' <summary>
        ''' The billed set reads the billing period invoice and import file and the billing run, not
        ''' the vendor invoice tables.
        ''' </summary>
        Private Class BilledSchema
            Public Sub New()
            End Sub
            Public ReadOnly Invoice As New BillingPeriodInvoice
            Public ReadOnly File As New BillingPeriodInvoiceImportFile
            Public ReadOnly Run As New BillingPeriodRun
        End Class

    End Class

End Class
End Namespace
