' Members that the classes of View.DirectoryNumberBySwitchForVoIp.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitch
            Public Const ViewNameShared As String = "DirectoryNumberBySwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberByGroupForVoipForNumberPlanList
            Public Const ViewNameShared As String = "DirectoryNumberByGroupForVoipForNumberPlanList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitchForVoIp
            Public Const ViewNameShared As String = "DirectoryNumberBySwitchForVoIp"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
