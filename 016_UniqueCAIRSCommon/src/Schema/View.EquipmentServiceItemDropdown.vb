' Pairs the equipment and service item schema with the assigned-item schema for the item dropdown
' query. One instance of each is created per QuerySchema.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class EquipmentServiceItemDropdown
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema
            Public Sub New()
            End Sub

            Public ReadOnly Item As New EquipmentServiceItem
            Public ReadOnly AssignedItem As New EquipmentServiceAssignedItem

        End Class

    End Class
End Class
End Namespace
