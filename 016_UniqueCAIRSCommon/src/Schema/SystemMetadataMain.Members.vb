' Members that the classes of SystemMetadataMain.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SystemMetadataMainPending
        Public Const TblName As String = "SystemMetadataMainPending"
    End Class
End Namespace

Namespace Schema
    Partial Class SystemMetadataMain
        Public Const TblName As String = "SystemMetadataMain"
    End Class
End Namespace

Namespace Schema
    Partial Class MetadataByUser
        Public Const TblName As String = "MetadataByUser"
    End Class
End Namespace

Namespace Schema
    Partial Class LastLayoutByUser
        Public Const TblName As String = "LastLayoutByUser"
    End Class
End Namespace
