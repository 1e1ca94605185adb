' The Fields / AdditionalFields enums that the classes of BillingPeriodImportedCharges.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class BillingPeriodImportedCharges
        Public Enum Fields
            Item_Number_or_Name
            VendorInvoiceGUID
            TypeOfServiceGUID
            VendorGUID
            OriginalCallChargeGUID
            GUID
            BillingAccountGUID
            OrganizationGUID
            SiteGUID
            SubscriberGUID
            VendorImportFileGUID
            CustomerCodeGUID
            ' The units of usage of the charge, which 018 VendorInvoice lists.
            UsageUnits
            BillingFundedProgramGUID
            CurrencyExchangeRateDetailGUID
            CurrencyExchangeRateMainGUID
            ExchangeRateTypeGUID
            FundedAccountAssocGUID
            BillingRunGUID
            RebilledBillingRunGUID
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
            Item_Type
            Commercial_Number
            Call_Type
            Cost
            Foreign_Currency_Cost
            Tariff
            Charge_Date_and_Time
            ChargeType
            Site
            Account_Number
            Customer_Code
            Funded_Program
            Organization_Name
            Organization_Path
            Subscriber_Name
            Vendor_Name
            Invoice_Number
            Invoice_Date
            Customer_Number
            Exchange_Rate_Type
            Billing_Currency
            Exchange_Rate
            Order_Number
            Equipment_Name
            Vendor_Equipment_Name
            Quantity
            Is_Mission_Funded
            Type_of_Service_ID
            BillingActionType
            Transaction_Number
        End Enum
    End Class
End Namespace
