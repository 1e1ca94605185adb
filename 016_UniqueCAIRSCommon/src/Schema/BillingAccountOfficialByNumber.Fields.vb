' The Fields / AdditionalFields enums that the classes of BillingAccountOfficialByNumber.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BillingAccountOfficialByNumber
            Public Enum Fields
                GUID
                Account_Number
                Created_Date
                Billing_Start_Date
                Billing_End_Date
                Item_Number_or_Name
                Item_Type
                Site_Name
                Organization_Name
                Organization_Path
                Subscriber_Last_Name
                Subscriber_First_Name
                Allow_One_Time_Charges
                Allow_Recurring_Charges
                Allow_Call_Charges
                Account_Type
                SubscriberGUID
                SiteGUID
                OrganizationGUID
            End Enum
        End Class
    End Class
End Namespace
