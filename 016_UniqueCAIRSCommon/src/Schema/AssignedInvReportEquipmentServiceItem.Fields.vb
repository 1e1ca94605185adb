' The Fields / AdditionalFields enums that the classes of AssignedInvReportEquipmentServiceItem.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class AssignedInvReportEquipmentServiceItem
            Public Enum Fields
                GUID
                SiteGUID
                Site
                EquipmentServiceAssignedItemGUID
                BilledAssignmentGUID
                Equipment_Name
                Serial_Number
                Item_Number_or_Name
                Item_Delete_Date
                Quantity
                Category
                Billable_Cost_Type_Name
                TypeOfServiceGUID
                Install_Date
                Delete_Date
                TechnicianGUID
                One_Time_Cost
                Recurring_Cost
                Item_Type
                End_User_Individual_Name
            End Enum
        End Class
    End Class
End Namespace
