' Members that the classes of PhoneBookListingView.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PhoneBookListingView
            Public Const ViewNameShared As String = "PhoneBookListingView"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class OperatorDSNList
            Public Const ViewNameShared As String = "OperatorDSNList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SiteInfoWithPath
            Public Const ViewNameShared As String = "SiteInfoWithPath"
        End Class
    End Class
End Namespace
