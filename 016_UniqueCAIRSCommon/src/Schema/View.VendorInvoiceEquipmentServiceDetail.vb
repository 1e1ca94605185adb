' Collects the vendor, invoice and import file tables together with the equipment and service
' assigned item, item, main cost and type tables. These are the tables the vendor invoice
' equipment detail view joins.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorInvoiceEquipmentServiceDetail
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly Vendor As New Vendor
            Public ReadOnly VendorInvoice As New VendorInvoice
            Public ReadOnly VendorInvoiceImportFile As New VendorInvoiceImportFile

            Public ReadOnly EquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
            Public ReadOnly EquipmentServiceItem As New EquipmentServiceItem
            Public ReadOnly EquipmentServiceMain As New EquipmentServiceMain
            Public ReadOnly EquipmentServiceType As New EquipmentServiceType

        End Class
    End Class
End Class
End Namespace
