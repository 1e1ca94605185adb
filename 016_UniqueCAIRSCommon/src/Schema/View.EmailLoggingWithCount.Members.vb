' Members that the classes of View.EmailLoggingWithCount.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name). The classes are nested
' in View, as View.EmailLoggingWithCount.vb declares them; OrganizationSearch's are in View.OrganizationSearch.Members.vb.

Namespace Schema
    Partial Class View
        Partial Class WorkProjectNoteList
            Public Const ViewNameShared As String = "WorkProjectNoteList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class EmailAttachmentCount
            Public Const ViewNameShared As String = "EmailAttachmentCount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class EmailLoggingWithCount
            Public Const ViewNameShared As String = "EmailLoggingWithCount"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class MultilineHuntGroupManagment
            Public Const ViewNameShared As String = "MultilineHuntGroupManagment"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
