' Pairs the equipment and service main cost schema with its pricing history for the dynamic cost
' view. One instance of each is created per ViewSchema.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class EquipmentServiceMainDynamic
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub
            Public ReadOnly Cost As New EquipmentServiceMain
            Public ReadOnly PricingHistory As New EquipmentServicePricingHistory
        End Class
    End Class
End Class
End Namespace
