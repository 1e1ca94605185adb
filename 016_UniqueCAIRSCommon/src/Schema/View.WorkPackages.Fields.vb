' The Fields / AdditionalFields enums that the classes of View.WorkPackages.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class WorkPackageList
            Public Enum Fields
                GUID
                ProjectGUID
                OrderGUID
                PackageGUID
                SetMainGUID
                CircuitGUID
                SubscriberGUID
                AccountGUID
                AuthCodeGUID
                CellPhoneGUID
                GeneralTaskGUID
                Order_Number
                Is_Trouble_Ticket
                Package_Name
                Package_Type
                Package_Action
                Resource_Approval_Status
                Resource_Notes
                Request_Notes
                Order_Status
                Description
                Total_One_Time_Cost
                Total_Recurring_Cost
                Cancel_Package_Date
                Work_Order_Description
                AS5300PhoneGUID
                CiscoPhoneGUID
                DateEntered
            End Enum
        End Class
    End Class
End Namespace
