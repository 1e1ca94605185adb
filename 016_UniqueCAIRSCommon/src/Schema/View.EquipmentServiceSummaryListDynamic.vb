' Declares, as one part of the partial EquipmentServiceSummaryListDynamic view, a private nested
' schema holder whose read-only fields each create their own table definition instance whenever
' the holder is constructed.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class EquipmentServiceSummaryListDynamic
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Same tables as EquipmentServiceSummaryList, with EquipmentServicePricingHistory added.
        ''' </summary>
        Private Class ViewSchema
            Public Sub New()
            End Sub
            ''' <summary>
            ''' The field named Cost holds an EquipmentServiceMain instance, not a separate cost
            ''' table.
            ''' </summary>
            Public ReadOnly Cost As New EquipmentServiceMain
            Public ReadOnly Type As New EquipmentServiceType
            Public ReadOnly Item As New EquipmentServiceItem
            Public ReadOnly Assigned As New EquipmentServiceAssignedItem
            Public ReadOnly Site As New Site

            Public ReadOnly PricingHistory As New EquipmentServicePricingHistory
        End Class
    End Class
End Class
End Namespace
