' Members that the classes of Definition.SystemSettings.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class DeleteRefLookupItem
        Public Const TblName As String = "DeleteRefLookupItem"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SecondaryDatabase
        Public Const TblName As String = "SecondaryDatabase"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class DeleteRefDataChangeAssoc
        Public Const TblName As String = "DeleteRefDataChangeAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class HardwareType
        Public Const TblName As String = "HardwareType"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
