' The Fields / AdditionalFields enums that the classes of View.ConfigurationPackages.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class ConfigurationPackageItemList
            Public Enum AdditionalFields
                Allow_Cost_Adjustment
                Is_Service_Type
                Inventory_Policy
                Equipment_Name
                BillableCostTypeGUID
                One_Time_Cost
                Recurring_Cost
                PartNameGUID
                SiteGUID
                Configuration_Package_Items_Guid
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class ConfigurationPackageWoSiteOrgList
            Public Enum AdditionalFields
                Configuration_Package_Category
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageBillableCostDropdown
            Public Enum Fields
                GUID
                Equipment_Name
                Part_Name
                PackageGUID
                Service_Cost_GUID
                Package_Billable_Item_Guid
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageBillableItemDropdown
            Public Enum Fields
                GUID
                Serial_Number
                PackageGUID
                Equipment_Service_Main_GUID
                Entity_Name
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageItemDetailList
            Public Enum Fields
                Type
                GUID
                Category
                Name
                Quantity
                One_Time_Cost
                Recurring_Cost
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PackageOrderSelectionList
            Public Enum Fields
                Quantity_To_Create
                Total_One_Time_Cost
                Total_Recurring_Cost
                GUID
                Package_Name
                Description
                Limit_By_Site
                Limit_By_Organization
                Limit_By_Subscriber_Type
                Package_Type
                Package_Action
                SiteGUID
                OrganizationGUID
                Is_Private
                PackageCategoryGUID
                SortOrder
            End Enum
        End Class
    End Class
End Namespace
