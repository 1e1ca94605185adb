Namespace Schema

    Partial Class BilledAssignment

        ''' <summary>
        ''' The item types of equipment and service charges, as stored in Item_Type (the values of
        ''' Unique.DTO.Table.BilledAssignment.ItemType).
        ''' </summary>
        Public Enum EnumBilledAssignmentType As Byte
            Equipment = Unique.DTO.Table.BilledAssignment.ItemType.Equipment
            FixedCost = Unique.DTO.Table.BilledAssignment.ItemType.FixedCost
        End Enum

    End Class

End Namespace
