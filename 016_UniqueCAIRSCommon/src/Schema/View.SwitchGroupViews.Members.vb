' Members that the classes of View.SwitchGroupViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class OfficeHuntGroupMemberList
            Public Const ViewNameShared As String = "OfficeHuntGroupMemberList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class IntercomGroupMemberView
            Public Const ViewNameShared As String = "IntercomGroupMemberView"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CallPickUpGroupMemberView
            Public Const ViewNameShared As String = "CallPickUpGroupMemberView"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class LineClassCodeFix
            Public Const ViewNameShared As String = "LineClassCodeFix"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SwitchSpeedDialGroupView
            Public Const ViewNameShared As String = "SwitchSpeedDialGroupView"
        End Class
    End Class
End Namespace
