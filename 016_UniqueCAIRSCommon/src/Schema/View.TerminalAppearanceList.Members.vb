' Members that the classes of View.TerminalAppearanceList.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class SubCommandingOfficerResolved
            Public Const ViewNameShared As String = "SubCommandingOfficerResolved"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class TerminalAppearanceList
            Public Const ViewNameShared As String = "TerminalAppearanceList"
            ' Aliases of the two copies of CrossPath the query joins: the path leaving the appearance
            ' (on MultipleGUID) and the path entering it (on InMultipleGUID).
            Friend Const mc_OutCrossPathTable As String = "OutCrossPath"
            Friend Const mc_InCrossPathTable As String = "InCrossPath"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
