' Members that the classes of view.DirectoryLinesAndNumberPlans.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitchAndSiteCondensed
            ''' <summary>Set by SetSharedVariables, which the constructor runs.</summary>
            Public Shared ViewNameShared As String

            Private Shared Sub SetSharedVariables()
                ViewNameShared = "DirectoryNumberBySwitchAndSiteCondensed"
            End Sub
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryLineNumber
            Public Const ViewNameShared As String = "DirectoryLineNumber"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanListingAndSwitch
            Public Const ViewNameShared As String = "NumberPlanListingAndSwitch"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanMainBySwitch
            Public Const ViewNameShared As String = "NumberPlanMainBySwitch"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryLineAssignedToPort
            Public Const ViewNameShared As String = "DirectoryLineAssignedToPort"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SitePath
            Public Const ViewNameShared As String = "SitePath"
        End Class
    End Class
End Namespace
