' The Fields / AdditionalFields enums that the classes of View.WorkOrderComplete.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class WorkOrderComplete
            Public Enum Fields
                Guid
                WorkFlowName
                SiteCode
                SiteName
                User_FirstName
                User_Name
                User_LastName
                WorkOrderNumber
                WorkOrderDesc
                Open_Date
                Close_Date
                System_OpenDate
                System_CloseDate
                Current_Status
                Current_TimeFrame
                Account_Number
                Building_Name
                Building_DirectoryName
                Switch_Name
                Org_Name
                Org_Code
                Sub_UserName
                Sub_LastName
                Sub_FirstName
                Sub_EmailAddress
                Sub_Rank
                SoftwareLoad
                Order_Trouble_Misc_1
                Order_Trouble_Misc_2
                Order_Trouble_Misc_3
                Order_Trouble_Misc_4
                Order_Trouble_Misc_5
                Order_Trouble_Misc_6
                Order_Trouble_Misc_7
                Order_Trouble_Misc_8
                Order_Trouble_Misc_9
                Order_Trouble_Misc_10
            End Enum
        End Class
    End Class
End Namespace
