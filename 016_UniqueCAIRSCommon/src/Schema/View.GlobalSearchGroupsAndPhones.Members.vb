' Members that the classes of View.GlobalSearchGroupsAndPhones.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their view (the one Unique.DTO gives for
' the class where it has it, otherwise the class's own name).

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchAS5300
            Public Const ViewNameShared As String = "GlobalSearchAS5300"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchCisco
            Public Const ViewNameShared As String = "GlobalSearchCisco"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchRMGroup
            Public Const ViewNameShared As String = "GlobalSearchRMGroup"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchSupervisingManager
            Public Const ViewNameShared As String = "GlobalSearchSupervisingManager"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchTCOGroup
            Public Const ViewNameShared As String = "GlobalSearchTCOGroup"
        End Class
    End Class
End Namespace
