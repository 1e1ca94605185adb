' Members that the classes of View_AS5300View.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class FundedProgramResolvedTransferSummary
            Public Const ViewNameShared As String = "FundedProgramResolvedTransferSummary"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FundedProgramByAccount
            Public Const ViewNameShared As String = "FundedProgramByAccount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BillingFundedAccountYear
            Public Const ViewNameShared As String = "BillingFundedAccountYear"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AS5300MenuList
            Public Const ViewNameShared As String = "AS5300MenuList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AS5300ConnectivityView
            Public Const ViewNameShared As String = "AS5300ConnectivityView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
