' The Fields enum of UserActivityLogFieldDetailList; the members are the columns its
' GetFields adds, in that order (the PermNames UserActivityLogRecordDetailList copies by).

Namespace Schema
    Partial Class View
        Partial Class UserActivityLogFieldDetailList
            Public Enum Fields
                GUID
                Action_Name
                Name_or_Number
                Custom_Field_Name
                Old_Value
                New_Value
                User_Name
                Last_Name
                First_Name
                Activity_Date
                Source
                WorkOrderNumber
            End Enum
        End Class
    End Class
End Namespace
