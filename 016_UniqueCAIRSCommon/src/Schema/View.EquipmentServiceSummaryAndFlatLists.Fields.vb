' The Fields / AdditionalFields enums that the classes of View.EquipmentServiceSummaryAndFlatLists.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceFlatList
            Public Enum Fields
                GUID
                Billable_Cost_Type_Name
                Equipment_Name
                One_Time_Cost
                Recurring_Cost
                Part_Number
                Part_Name
                Serial_Number
                Site
                SiteGUID
                Warehouse
                Is_Service_Type
                Item_Status
                Vendor_Import_Charge_Billing_Policy
                System_Charge_Billing_Policy
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceSummaryList
            Public Enum Fields
                GUID
                EquipmentServiceItemGUID
                Equipment_Name
                Site
                Is_Service_Type
                Inventory_Policy
                Total_Quantity_Available
                Total_Used
                Total_One_Time_Cost
                Total_Recurring_Cost
            End Enum
        End Class
    End Class
End Namespace
