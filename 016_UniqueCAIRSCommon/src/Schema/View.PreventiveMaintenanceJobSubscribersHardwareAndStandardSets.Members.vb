' Members that the classes of View.PreventiveMaintenanceJobSubscribersHardwareAndStandardSets.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobSubscribers
            Public Const ViewNameShared As String = "PreventiveMaintenanceJobSubscribers"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobHardware
            Public Const ViewNameShared As String = "PreventiveMaintenanceJobHardware"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobStandardSetDevice
            Public Const ViewNameShared As String = "PreventiveMaintenanceJobStandardSetDevice"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobStandardSetImportProject
            Public Const ViewNameShared As String = "PreventiveMaintenanceJobStandardSetImportProject"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
