' The Fields / AdditionalFields enums that the classes of AssignedInvReport.ViewDefinition.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class AssignedInvReport
            Public Enum Fields
                GUID
                SiteGUID
                Site
                Equipment_Name
                Serial_Number
                Item_Number_or_Name
                Item_Delete_Date
                Item_Type
                Quantity
                One_Time_Cost
                Recurring_Cost
                Order_or_Ticket_Number
                Technician
                Category
                Billable_Cost_Type_Name
                TypeOfServiceGUID
                Install_Date
                Delete_Date
                Account_Number
                Bill_From_Date
                Bill_To_Date
                Billed_One_Time_Charge
                Billed_Recurring_Charge
                Fiscal_Year
                WorkOrderGUID
                End_User_Individual_Name
            End Enum
        End Class
    End Class
End Namespace
