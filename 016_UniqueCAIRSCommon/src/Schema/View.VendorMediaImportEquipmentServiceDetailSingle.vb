' Collects the billed assignment and the equipment and service assigned item, item, main cost,
' type, one-time billing and billed history tables. These are the tables the single-record vendor
' media import detail view reads.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class VendorMediaImportEquipmentServiceDetailSingle
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly BilledAssignment As New BilledAssignment
            Public ReadOnly EquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
            Public ReadOnly EquipmentServiceItem As New EquipmentServiceItem
            Public ReadOnly EquipmentServiceMain As New EquipmentServiceMain
            Public ReadOnly EquipmentServiceType As New EquipmentServiceType
            Public ReadOnly EquipmentServiceBilledOneTime As New EquipmentServiceBilledOneTime
            Public ReadOnly BilledHistory As New BilledHistory

        End Class
    End Class
End Class
End Namespace
