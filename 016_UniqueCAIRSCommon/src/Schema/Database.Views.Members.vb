' Gap file: members that the classes of Database.Views.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PrimaryNumberOnSet
            Public Const ViewNameShared As String = "PrimaryNumberOnSet"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PrimaryDirectoryLineListing
            Public Const ViewNameShared As String = "PrimaryDirectoryLineListing"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PrimaryDirectoryLineNumber
            Public Const ViewNameShared As String = "PrimaryDirectoryLineNumber"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirNumAvailableBySwitchAndSite
            Public Const ViewNameShared As String = "DirNumAvailableBySwitchAndSite"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberAssignedBySwitch
            Implements IClsDatabaseView, IClsDataDefinition
            Public Const ViewNameShared As String = "DirectoryNumberAssignedBySwitch"
        End Class
    End Class
End Namespace
