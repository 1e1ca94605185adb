' The Fields / AdditionalFields enums that the classes of View.UserActivityLogLists.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class UnassignedSubBillingAccounts
            Public Enum Fields
                GUID
                Account_Number
                Offical
                SubscriberGUID
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UserActivityLogList
            Public Enum Fields
                Security_Check_Successful
                User_Name
                First_Name
                Last_Name
                Name_Or_Number
                GUID
                UserGUID
                Action_Name
                Action_Key
                Activity_Date
                Source
                WorkOrderNumber
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class UserActivityLogRecordList
            Public Enum Fields
                GUID
                RelatedGUID
                Action_Name
                Action_Key
                Activity_Date
                UserGUID
                First_Name
                Last_Name
                Email_Address
                WorkOrderNumber
            End Enum
        End Class
    End Class
End Namespace
