' Members that the classes of View.StandardDirectorySetLists.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class StandardSetPrimaryNumber
            Public Const ViewNameShared As String = "StandardSetPrimaryNumber"
            Private m_DbFields As DBFieldCollection
            ' Aliases of the two OUTER APPLY tables of the query text: the primary button with its
            ' directory and listing, and the first assignment's location. GetFields points those
            ' tables' fields at the same names.
            Private Const mc_OuterQueryButton As String = "OuterQueryButton"
            Private Const mc_OuterQueryCross As String = "OuterQueryCross"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardDirectoryRelatedSetList
            Public Const ViewNameShared As String = "StandardDirectoryRelatedSetList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardDirectoryCiscoSetClassic
            Public Const ViewNameShared As String = "StandardDirectoryCiscoSetClassic"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class StandardDirectoryCiscoSetList
            Public Const ViewNameShared As String = "StandardDirectoryCiscoSetList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
