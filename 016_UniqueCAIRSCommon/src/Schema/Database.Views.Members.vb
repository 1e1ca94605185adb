' Members that the classes of Database.Views.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PrimaryNumberOnSet
            ''' <summary>Set by SetSharedVariables, which the constructor runs.</summary>
            Public Shared ViewNameShared As String

            Private Shared Sub SetSharedVariables()
                ViewNameShared = "PrimaryNumberOnSet"
            End Sub
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PrimaryDirectoryLineListing
            ''' <summary>Set by SetSharedVariables, which the constructor runs.</summary>
            Public Shared ViewNameShared As String

            Private Shared Sub SetSharedVariables()
                ViewNameShared = "PrimaryDirectoryLineListing"
            End Sub
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PrimaryDirectoryLineNumber
            ''' <summary>Set by SetSharedVariables, which the constructor runs.</summary>
            Public Shared ViewNameShared As String

            Private Shared Sub SetSharedVariables()
                ViewNameShared = "PrimaryDirectoryLineNumber"
            End Sub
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
            ''' <summary>Set by SetSharedVariables, which the constructor runs.</summary>
            Public Shared ViewNameShared As String

            Private Shared Sub SetSharedVariables()
                ViewNameShared = "DirectoryNumberAssignedBySwitch"
            End Sub
        End Class
    End Class
End Namespace
