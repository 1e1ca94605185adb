' Members that the classes of ClsSchema.SpeedDialSyncAndCallDistribution.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SwitchSpeedDialGroupDataSync
        Public Const TblName As String = "SwitchSpeedDialGroupDataSync"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class AutomaticCallDistributionGroup
        Public Const TblName As String = "AutomaticCallDistributionGroup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class AutomaticCallDistributionMember
        Public Const TblName As String = "AutomaticCallDistributionMember"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
