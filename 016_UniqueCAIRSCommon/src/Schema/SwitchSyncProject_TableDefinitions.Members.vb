' Members that the classes of SwitchSyncProject_TableDefinitions.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SwitchSync_EWSD_KeyFeature
        Public Const TblName As String = "SwitchSync_EWSD_KeyFeature"
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchSync_EWSD_HuntGroup
        Public Const TblName As String = "SwitchSync_EWSD_HuntGroup"
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchSync_CS2100_Port
        Public Const TblName As String = "SwitchSync_CS2100_Port"
    End Class
End Namespace
