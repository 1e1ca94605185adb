' Members that the classes of View.AllViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class UserListByProfile
            Public Const ViewNameShared As String = "UserListByProfile"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ServiceManagerStatusView
            Public Const ViewNameShared As String = "ServiceManagerStatusView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ServiceManagerPendingRunRequests
            Public Const ViewNameShared As String = "ServiceManagerPendingRunRequests"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UserCertListBySiteAndProfile
            Public Const ViewNameShared As String = "UserCertListBySiteAndProfile"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UserCertListBySite
            Public Const ViewNameShared As String = "UserCertListBySite"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UserCertListByProfile
            Public Const ViewNameShared As String = "UserCertListByProfile"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ActiveCairsUsers
            Public Const ViewNameShared As String = "ActiveCairsUsers"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
