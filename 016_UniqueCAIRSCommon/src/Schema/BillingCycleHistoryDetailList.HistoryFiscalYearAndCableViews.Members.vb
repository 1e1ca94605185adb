' Members that the classes of BillingCycleHistoryDetailList.HistoryFiscalYearAndCableViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BillingCycleHistoryDetailList
            Public Const ViewNameShared As String = "BillingCycleHistoryDetailList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingCycleHistoryFailedAccountList
            Public Const ViewNameShared As String = "BillingCycleHistoryFailedAccountList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FiscalYearMenuList
            Public Const ViewNameShared As String = "FiscalYearMenuList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingCableService
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
