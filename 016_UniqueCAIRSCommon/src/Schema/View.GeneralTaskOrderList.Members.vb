' Members that the classes of View.GeneralTaskOrderList.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskOrderList
            Public Const ViewNameShared As String = "GeneralTaskOrderList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobList
            Public Const ViewNameShared As String = "PreventiveMaintenanceJobList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskOrderList
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class QuerySchema
                Public Main As GeneralTaskMain
                Public Type As GeneralTaskType
                Public Status As GeneralTaskStatus
                Public Site As Site
                Public Org As OrgData
                Public OrderMain As WorkOrderMain
                Public OrderCategory As WorkOrderCategory
                Public Related As WorkOrderRelatedRecords
            End Class
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobList
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class ViewSchema
                Public Main As PreventiveMaintenanceJobMain
                Public Type As PreventiveMaintenanceJobType
                Public Schedule As PreventiveMaintenanceJobSchedule
            End Class
        End Class
    End Class
End Namespace
