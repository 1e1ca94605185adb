' Members that the classes of GeneralTaskAccountHistory.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskAccountHistory
            Public Const ViewNameShared As String = "GeneralTaskAccountHistory"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskAccountHistory
            ' The tables its constructor (View.QuerySchemas.vb) creates.
            Partial Class ViewSchema
                Public GeneralTaskMain As GeneralTaskMain
                Public GeneralTaskType As GeneralTaskType
                Public GeneralTaskStatus As GeneralTaskStatus
                Public BilledAssignmentGeneralTaskAssoc As BilledAssignmentGeneralTaskAssoc
                Public BilledAssignment As BilledAssignment
                Public BilledAssignmentAccounts As BilledAssignmentAccounts
                Public BillingAccount As BillingAccount
                Public OrgData As OrgData
                Public Site As Site
                Public SubscriberMain As SubscriberMain
            End Class
        End Class
    End Class
End Namespace
