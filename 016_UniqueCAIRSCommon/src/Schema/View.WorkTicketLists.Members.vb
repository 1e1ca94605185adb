' Members that the classes of View.WorkTicketLists.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class WorkTicketList
            ' Alias of the second SubscriberMain join, the subscriber who created the ticket.
            Private Const mc_tnSubscriberRenamed As String = "CreatedBySubscriber"
            Public Const ViewNameShared As String = "WorkTicketList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketNoteList
            Public Const ViewNameShared As String = "WorkTicketNoteList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketGroupAssocList
            Public Const ViewNameShared As String = "WorkTicketGroupAssocList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketListEditByGroup
            Public Const ViewNameShared As String = "WorkTicketListEditByGroup"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class OrganizationPath
            Public Const ViewNameShared As String = "OrganizationPath"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
