' Members that the classes of PartnerTableSchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class ImportLogMain
        Public Const TblName As String = "ImportLogMain"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class ImportLogDetail
        Public Const TblName As String = "ImportLogDetail"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class EmailLogging
        Public Const TblName As String = "EmailLogging"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class EmailAttachment
        Public Const TblName As String = "EmailAttachment"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
