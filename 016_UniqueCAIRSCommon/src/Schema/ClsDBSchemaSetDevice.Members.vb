' Gap file: members that the classes of ClsDBSchemaSetDevice.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SetMainBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetMainProposed
        Public Const TblName As String = "SetMainProposed"
    End Class
End Namespace

Namespace Schema
    Partial Class SetFeatureGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetFeatureGroupProposed
        Public Const TblName As String = "SetFeatureGroupProposed"
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatureBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatureProposed
        Public Const TblName As String = "SetButtonFeatureProposed"
    End Class
End Namespace
