' Members that the classes of ViewBase.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class OrganizationPathWithAccountAssoc
            Public Const ViewNameShared As String = "OrganizationPathWithAccountAssoc"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AcdMemberGroupName
            Public Const ViewNameShared As String = "AcdMemberGroupName"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AcdMemberGroupNameBySwitch
            Public Const ViewNameShared As String = "AcdMemberGroupNameBySwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AcdMemberListDetails
            Public Const ViewNameShared As String = "AcdMemberListDetails"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FeatPkgFeatures
            Public Const ViewNameShared As String = "FeatPkgFeatures"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
