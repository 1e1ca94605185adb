' The Fields enum of UserActivityLogRecordDetailList. Its GetFields copies the columns of
' UserActivityLogFieldDetailList whose names are members here and adds RelatedGUID; the members are
' the view's columns as Unique.DTO.View.UserActivityLogRecordDetailList lists them.

Namespace Schema
    Partial Class View
        Partial Class UserActivityLogRecordDetailList
            Public Enum Fields
                GUID
                Action_Name
                Custom_Field_Name
                Old_Value
                New_Value
                User_Name
                Last_Name
                First_Name
                Activity_Date
                Source
                WorkOrderNumber
                RelatedGUID
            End Enum
        End Class
    End Class
End Namespace
