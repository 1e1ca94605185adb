' Members that the classes of WorkTicketBeta.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class WorkTicketRelatedRecords
        Public Const TblName As String = "WorkTicketRelatedRecords"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class WorkTicketAssignedUser
        Public Const TblName As String = "WorkTicketAssignedUser"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class WorkTicketSeverity
        Public Const TblName As String = "WorkTicketSeverity"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class WorkTicketCustomStatus
        Public Const TblName As String = "WorkTicketCustomStatus"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class WorkTicketCategory
        Public Const TblName As String = "WorkTicketCategory"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
