' Gathers the schemas for billed recurring equipment and service history: the billed assignment,
' the assigned item, the item, the main cost record and its type, the recurring billing record,
' and the billed history. Each sits in a private backing field created with a new instance and is
' exposed through a read-write property. A caller can therefore replace any table object with
' another of the same type before a query is built. Property names do not match their types, so
' the mapping below matters when reading query code.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class EquipmentServiceBilledRecurringHistory
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema

            Public Sub New()
            End Sub

            ''' <summary>
            ''' The backing field is created up front, so the getter returns an instance unless a
            ''' caller assigns Nothing through the setter, which the setter accepts.
            ''' </summary>
            Private _schBill As New BilledAssignment
            ''' <summary>
            ''' schBill exposes the BilledAssignment schema. Query code reaches the billed
            ''' assignment table through this name.
            ''' </summary>
            Public Property schBill() As BilledAssignment
                Get
                    Return _schBill
                End Get
                Set(value As BilledAssignment)
                    _schBill = value
                End Set
            End Property

            Private _schBillAssign As New EquipmentServiceAssignedItem
            Public Property schBillAssign() As EquipmentServiceAssignedItem
                Get
                    Return _schBillAssign
                End Get
                Set(value As EquipmentServiceAssignedItem)
                    _schBillAssign = value
                End Set
            End Property

            Private _schBillable As New EquipmentServiceItem
            ''' <summary>
            ''' schBillable returns the EquipmentServiceItem schema, while schBillAssign returns the
            ''' assigned item.
            ''' </summary>
            Public Property schBillable() As EquipmentServiceItem
                Get
                    Return _schBillable
                End Get
                Set(value As EquipmentServiceItem)
                    _schBillable = value
                End Set
            End Property

            Private _schBillCost As New EquipmentServiceMain
            ''' <summary>
            ''' schBillCost returns the EquipmentServiceMain schema, and schBillCostType returns its
            ''' EquipmentServiceType.
            ''' </summary>
            Public Property schBillCost() As EquipmentServiceMain
                Get
                    Return _schBillCost
                End Get
                Set(value As EquipmentServiceMain)
                    _schBillCost = value
                End Set
            End Property

            Private _schBillCostType As New EquipmentServiceType
            Public Property schBillCostType() As EquipmentServiceType
                Get
                    Return _schBillCostType
                End Get
                Set(value As EquipmentServiceType)
                    _schBillCostType = value
                End Set
            End Property

            Private _schBillRec As New EquipmentServiceBilledRecurring
            Public Property schBillRec() As EquipmentServiceBilledRecurring
                Get
                    Return _schBillRec
                End Get
                Set(value As EquipmentServiceBilledRecurring)
                    _schBillRec = value
                End Set
            End Property

            ''' <summary>
            ''' Each backing field belongs to one instance, so a replacement made through any setter
            ''' affects only this QuerySchema.
            ''' </summary>
            Private _schBillHist As New BilledHistory
            Public Property schBillHist() As BilledHistory
                Get
                    Return _schBillHist
                End Get
                Set(value As BilledHistory)
                    _schBillHist = value
                End Set
            End Property

        End Class
    End Class
End Class
End Namespace
