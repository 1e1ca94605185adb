' Members that the classes of Views.GlobalSearches.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchAuthorizationCode
            Public Const ViewNameShared As String = "GlobalSearchAuthorizationCode"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchProfile
            Public Const ViewNameShared As String = "GlobalSearchProfile"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchUser
            Public Const ViewNameShared As String = "GlobalSearchUser"
            ' Alias of the second copy of the user table, joined for the parent user; the parent
            ' user's fields are read from it.
            Private Const PARENT_USER As String = "PARENT_USER"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchPhoneBook
            Public Const ViewNameShared As String = "GlobalSearchPhoneBook"
        End Class
    End Class
End Namespace
