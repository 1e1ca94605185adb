' Members that the classes of Org.cs.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingCallTransfer
            Public Const ViewNameShared As String = "DynamicBillingCallTransfer"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingBilledCallsSummary
            Public Const ViewNameShared As String = "DynamicBillingBilledCallsSummary"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingBilledCallChargesSummary
            Public Const ViewNameShared As String = "DynamicBillingBilledCallChargesSummary"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingCallChargeTransfer
            Public Const ViewNameShared As String = "DynamicBillingCallChargeTransfer"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingPeriodMenuListView
            Public Const ViewNameShared As String = "BillingPeriodMenuListView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
