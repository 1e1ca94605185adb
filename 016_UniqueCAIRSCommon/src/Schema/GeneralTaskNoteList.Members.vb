' Members that the classes of GeneralTaskNoteList.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskNoteList
            Public Const ViewNameShared As String = "GeneralTaskNoteList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskNoteList
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public Main As GeneralTaskMain
                Public Type As GeneralTaskType
                Public Status As GeneralTaskStatus
                Public NoteMain As Note
                Public NoteCategory As NoteCategory
                Public Site As Site
                Public Org As OrgData
            End Class
        End Class
    End Class
End Namespace
