' The Fields / AdditionalFields enums that the classes of View.PortalDynamicCallDetail.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class PortalDynamicCallDetail
            Public Enum Fields
                BillingPeriodGUID
                VendorInvoiceGUID
                Item_Number_or_Name
                Call_Type
                Cost
                Charge_Date_and_Time
                Called_Number
                Country
                State
                City
                Duration_in_Seconds
                Data_Usage_In_KB
                Vendor_Charge_Miscellaneous_1
                Vendor_Charge_Miscellaneous_2
                Vendor_Charge_Miscellaneous_3
                Vendor_Charge_Miscellaneous_4
                Vendor_Charge_Miscellaneous_5
                Vendor_Charge_Miscellaneous_6
                Vendor_Charge_Miscellaneous_7
                Vendor_Charge_Miscellaneous_8
                Vendor_Charge_Miscellaneous_9
                Vendor_Charge_Miscellaneous_10
                CustomerCodeGUID
                Customer_Code
                Vendor_Name
                Invoice_Date
                Release_Date
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SchemaPortalConfigurationPackageRelatedServices
            Public Enum Fields
                GUID
                PackageGUID
                Sort_Position
                Package_Name
                Vendor_Name
                Equipment_Or_Service_Type
                Equipment_or_Service_Name
                Part_Name
                Recurring_Cost
                ES_Misc_1
                ES_Misc_2
                ES_Misc_3
                ES_Misc_4
                ES_Misc_5
            End Enum
        End Class
    End Class
End Namespace
