' Members that the classes of SwitchSchema.SwitchRequests.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SwitchRequest
        Public Const TblName As String = "SwitchRequest"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestParameter
        Public Const TblName As String = "SwitchRequestParameter"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestReturnValue
        Public Const TblName As String = "SwitchRequestReturnValue"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestLog
        Public Const TblName As String = "SwitchRequestLog"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
