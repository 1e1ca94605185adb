' The Fields / AdditionalFields enums that the classes of View.UserActivityLogDeletedSetList.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class UserActivityLogDeletedSetList
            Public Enum Fields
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
                Security_Check_Successful
            End Enum
        End Class
    End Class
End Namespace
