' Members that the classes of View.EquipmentAndServicesBelowSafetyStock.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BaseEquipmentAndServicesBelowSafetyStockLevel
            Private m_DbFields As DBFieldCollection
            ' Aliases of the middle derived table (items with their type and stock per location) and of
            ' the inner OUTER APPLY table (stock summed per warehouse and site) of the query text.
            Private Const mc_middleQueryName As String = "MiddleQuery"
            Private Const mc_innerQueryName As String = "InnerQuery"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class EquipmentAndServicesBelowMediumSafetyStock
            Public Const ViewNameShared As String = "EquipmentAndServicesBelowMediumSafetyStock"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class EquipmentAndServicesBelowLowSafetyStock
            Public Const ViewNameShared As String = "EquipmentAndServicesBelowLowSafetyStock"
        End Class
    End Class
End Namespace
