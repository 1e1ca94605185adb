' Members that the classes of View.DirectoryNumbersBySwitch.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberAvailableBySwitch
            Public Const ViewNameShared As String = "DirectoryNumberAvailableBySwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberAssigned
            Public Const ViewNameShared As String = "DirectoryNumberAssigned"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanBySiteAndSwitch
            Public Const ViewNameShared As String = "NumberPlanBySiteAndSwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanListingBySwitch
            Public Const ViewNameShared As String = "NumberPlanListingBySwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
