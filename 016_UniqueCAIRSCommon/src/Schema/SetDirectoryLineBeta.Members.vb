' Members that the classes of SetDirectoryLineBeta.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SetDirectoryLineBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetDirectoryLineProposed
        Public Const TblName As String = "SetDirectoryLineProposed"
    End Class
End Namespace

Namespace Schema
    Partial Class SetDirectoryLineAlternateNameBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetDirectoryLineAlternateNameProposed
        Public Const TblName As String = "SetDirectoryLineAlternateNameProposed"
    End Class
End Namespace

Namespace Schema
    Partial Class SetClassCodeBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetClassCodeProposed
        Public Const TblName As String = "SetClassCodeProposed"
    End Class
End Namespace
