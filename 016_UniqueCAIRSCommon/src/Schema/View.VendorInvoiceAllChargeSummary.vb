' Lists every table the vendor invoice charge summary may join: call records, invoice and import
' file, vendor, billed history, account, and the equipment and service item, assignment and
' billing tables.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceAllChargeSummary
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema
            Public Sub New()
            End Sub
            Public ReadOnly CallRecord As New CallRecord
            Public ReadOnly VendorInvoiceImportFile As New VendorInvoiceImportFile
            Public ReadOnly VendorInvoice As New VendorInvoice
            Public ReadOnly Vendor As New Vendor
            Public ReadOnly BilledHistory As New BilledHistory
            Public ReadOnly BillingAccount As New BillingAccount
            Public ReadOnly EquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
            Public ReadOnly EquipmentServiceBilledOneTime As New EquipmentServiceBilledOneTime
            Public ReadOnly EquipmentServiceBilledRecurring As New EquipmentServiceBilledRecurring
            Public ReadOnly EquipmentServiceItem As New EquipmentServiceItem
            Public ReadOnly EquipmentServiceMain As New EquipmentServiceMain
            ''' <summary>
            ''' The one-time and recurring billed tables appear twice, once as Schema objects
            ''' declared above and once as DTO SchemaName objects, so query code can take names from
            ''' either model.
            ''' </summary>
            Public ReadOnly BilledAssignmentItemOneTimeDTO As New Unique.DTO.Table.EquipmentServiceBilledOneTime.SchemaName
            Public ReadOnly BilledAssignmentItemRecurringDTO As New Unique.DTO.Table.EquipmentServiceBilledRecurring.SchemaName

        End Class

    End Class
End Class
End Namespace
