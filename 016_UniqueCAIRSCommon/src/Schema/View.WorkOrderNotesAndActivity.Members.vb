' Members that the classes of View.WorkOrderNotesAndActivity.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class WorkOrderLastComponentActivityDate
            Public Const ViewNameShared As String = "WorkOrderLastComponentActivityDate"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkOrderNoteList
            Public Const ViewNameShared As String = "WorkOrderNoteList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkOrderStatic
            Public Const ViewNameShared As String = "WorkOrderStatic"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkOrderLastActivity
            Public Const ViewNameShared As String = "WorkOrderLastActivity"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkOrderLastUserActivity
            Public Const ViewNameShared As String = "WorkOrderLastUserActivity"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TollTicketControlNumbersStatus
            Public Const ViewNameShared As String = "TollTicketControlNumbersStatus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
