' Similar to the multi-record invoice equipment detail schema, but without the vendor table and
' with the billed assignment table added. It supports a single-record detail view.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceEquipmentServiceDetailSingle
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly VendorInvoice As New VendorInvoice
            Public ReadOnly VendorInvoiceImportFile As New VendorInvoiceImportFile

            Public ReadOnly EquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
            Public ReadOnly BilledAssignment As New BilledAssignment
            Public ReadOnly EquipmentServiceItem As New EquipmentServiceItem
            Public ReadOnly EquipmentServiceMain As New EquipmentServiceMain
            Public ReadOnly EquipmentServiceType As New EquipmentServiceType

        End Class
    End Class
End Class
End Namespace
