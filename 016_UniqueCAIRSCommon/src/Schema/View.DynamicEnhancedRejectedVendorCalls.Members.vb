' Members that the classes of View.DynamicEnhancedRejectedVendorCalls.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BillingRunMenuListView
            Public Const ViewNameShared As String = "BillingRunMenuListView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedBase
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedCalls
            Public Const ViewNameShared As String = "DynamicEnhancedUnbilledVendorRejectedCalls"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedCallCharges
            Public Const ViewNameShared As String = "DynamicEnhancedUnbilledVendorRejectedCallCharges"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedBilledVendorCallRejected
            Public Const ViewNameShared As String = "DynamicEnhancedBilledVendorCallRejected"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedBilledVendorCallChargeRejected
            Public Const ViewNameShared As String = "DynamicEnhancedBilledVendorCallChargeRejected"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
