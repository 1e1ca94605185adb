' Members that the classes of View.PortalCallsAndOneTimeCharges.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortalCallDetail
            Public Const ViewNameShared As String = "PortalCallDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalCallDetailForManager
            Public Const ViewNameShared As String = "PortalCallDetailForManager"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalCallTypesForManager
            Public Const ViewNameShared As String = "PortalCallTypesForManager"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalTCOOneTimeChargeSummary
            Public Const ViewNameShared As String = "PortalTCOOneTimeChargeSummary"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalTCOOneTimeChargeDetail
            Public Const ViewNameShared As String = "PortalTCOOneTimeChargeDetail"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
