' Members that the classes of View.PortalBilledAndPaymentHistory.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortalTroubleHistoryList
            Public Const ViewNameShared As String = "PortalTroubleHistoryList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalBilledDateOrgAggregate
            Public Const ViewNameShared As String = "PortalBilledDateOrgAggregate"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalAccountsForBilledHistory
            Public Const ViewNameShared As String = "PortalAccountsForBilledHistory"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalFiscalYearForBilledHistory
            Public Const ViewNameShared As String = "PortalFiscalYearForBilledHistory"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalPrevPaymentsBilledHistory
            Public Const ViewNameShared As String = "PortalPrevPaymentsBilledHistory"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalPaymentHistory
            Public Const ViewNameShared As String = "PortalPaymentHistory"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
