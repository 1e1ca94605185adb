' Members that the classes of ViewSchema.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class CombinedFillPercentage
            Public Const ViewNameShared As String = "CombinedFillPercentage"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectionGroupPathRange
            Public Const ViewNameShared As String = "ConnectionGroupPathRange"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectionGroupList
            Public Const ViewNameShared As String = "ConnectionGroupList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectionGroupMultipleList
            Public Const ViewNameShared As String = "ConnectionGroupMultipleList"
        End Class
    End Class
End Namespace
