' Members that the classes of View.PortsBySwitchAndSite.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortAvailBySwitchAndSite_Unrsrv
            Public Const ViewNameShared As String = "PortAvailBySwitchAndSite_Unrsrv"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortsBySwitch
            Public Const ViewNameShared As String = "PortsBySwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortBySiteAndSwitch
            Public Const ViewNameShared As String = "PortBySiteAndSwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortGroupBySiteAndSwitch
            Public Const ViewNameShared As String = "PortGroupBySiteAndSwitch"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
