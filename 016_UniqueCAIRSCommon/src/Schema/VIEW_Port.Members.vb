' Members that the classes of VIEW_Port.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PassthroughDeviceList
            Public Const ViewNameShared As String = "PassthroughDeviceList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortAvailable
            Public Const ViewNameShared As String = "PortAvailable"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortAssigned
            Public Const ViewNameShared As String = "PortAssigned"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortAssignedBySwitchAndSite
            Public Const ViewNameShared As String = "PortAssignedBySwitchAndSite"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortAvailableBySwitchAndSite
            Public Const ViewNameShared As String = "PortAvailableBySwitchAndSite"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortAvailBySwitchAndSite_Unrsrv
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
