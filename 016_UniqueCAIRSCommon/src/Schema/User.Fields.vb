' The Fields / AdditionalFields enums that the classes of User.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class User
        Public Enum Fields
            GUID
            User_Name
            First_Name
            Last_Name
            ParentUserGUID
            Email_Address
            Phone_Number
            Alt_Phone_Number
            Fax_Phone_Number
            SubscriberManagerGUID
            ResourceManagerGUID
            Last_Login_Date
            Last_Login_Location
            Last_Password_Change_Date
            Disabled
            New_Unauthorized_User
            Operator_Number
            User_Job_Title
            Is_System_Administrator
            Limit_By_Site
            Window_Service_Account
            UCE_Notifications
            Exclude_From_Work_Order_Assignments
            Manage_Global_Reports
            Manage_Record_Layouts
            File_Attachment_Permission
            Note_Permission
            Note_Category_Permission
            Activation_Status
            Delegate_Password
            Enterprise_User
        End Enum
        Public Enum ExtraFields
            None
        End Enum
    End Class
End Namespace
