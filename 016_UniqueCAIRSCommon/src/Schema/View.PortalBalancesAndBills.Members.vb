' Members that the classes of View.PortalBalancesAndBills.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortalBalanceCombined
            Public Const ViewNameShared As String = "PortalBalanceCombined"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalBillCombinedSummary
            Public Const ViewNameShared As String = "PortalBillCombinedSummary"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalBalanceCombinedDetail
            Public Const ViewNameShared As String = "PortalBalanceCombinedDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalConsolidatedCharges
            Public Const ViewNameShared As String = "PortalConsolidatedCharges"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalConsolidatedBillDate
            Public Const ViewNameShared As String = "PortalConsolidatedBillDate"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
