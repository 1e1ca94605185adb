' Members that the classes of ConnectivityPathList.FieldsAndSelectionViews.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class ConnectivityPathList
            ' Alias of the second ConnectionMultiple join, the in-side multiple of the cross path.
            Private Const mc_tnMultipleRenamed As String = "InConnectionMultiple"
            Public Const ViewNameShared As String = "ConnectivityPathList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityConnectionPickList
            Public Const ViewNameShared As String = "ConnectivityConnectionPickList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityMinimumPosition
            Public Const ViewNameShared As String = "ConnectivityMinimumPosition"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConnectivityFirstPath
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
