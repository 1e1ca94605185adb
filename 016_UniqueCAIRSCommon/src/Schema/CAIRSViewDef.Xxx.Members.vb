' Gap file: members that the classes of CAIRSViewDef.Xxx.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConnectivityReportView
            Public Const ViewNameShared As String = "ConnectivityReportView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CrossConnectSetView
            Public Const ViewNameShared As String = "CrossConnectSetView"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathHelper
            Public Const ViewNameShared As String = "BuildingTerminalConnectionPathHelper"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathRange
            Public Const ViewNameShared As String = "BuildingTerminalConnectionPathRange"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
