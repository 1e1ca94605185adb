' Collects the cost, type, item, assigned item and site schemas behind the equipment and service
' summary list. The view schema creates one instance of each.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class EquipmentServiceSummaryList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly Cost As New EquipmentServiceMain
            Public ReadOnly Type As New EquipmentServiceType
            Public ReadOnly Item As New EquipmentServiceItem
            Public ReadOnly Assigned As New EquipmentServiceAssignedItem
            Public ReadOnly Site As New Site
        End Class
    End Class
End Class
End Namespace
