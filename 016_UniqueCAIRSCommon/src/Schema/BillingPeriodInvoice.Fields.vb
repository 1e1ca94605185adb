' The Fields / AdditionalFields enums that the classes of BillingPeriodInvoice.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class BillingPeriodInvoice
        Public Enum Fields
            GUID
            BillingRunGUID
            VendorGUID
            Vendor_Name
            Invoice_Number
            Invoice_Date
            Discrepancy_Transfer_Amount
            Foreign_Currency_Discrepancy_Transfer_Amount
            Payment_Due_Date
            Customer_Number
            CurrencyExchangeRateMainGUID
            Billing_Currency
            Total_Invoice_Amount
            Foreign_Currency_Total_Invoice_Amount
            Miscellaneous_Invoice_Information_1
            Miscellaneous_Invoice_Information_2
            Miscellaneous_Invoice_Information_3
            Miscellaneous_Invoice_Information_4
            Miscellaneous_Invoice_Information_5
            Miscellaneous_Invoice_Information_6
            Miscellaneous_Invoice_Information_7
            Miscellaneous_Invoice_Information_8
            Miscellaneous_Invoice_Information_9
            Miscellaneous_Invoice_Information_10
            Miscellaneous_Invoice_Information_11
            Miscellaneous_Invoice_Information_12
            Miscellaneous_Invoice_Information_13
            Miscellaneous_Invoice_Information_14
            Miscellaneous_Invoice_Information_15
            Miscellaneous_Invoice_State_1
            Miscellaneous_Invoice_State_2
            Miscellaneous_Invoice_State_3
            Miscellaneous_Invoice_State_4
            Miscellaneous_Invoice_State_5
            Miscellaneous_Invoice_State_6
            Miscellaneous_Invoice_State_7
            Miscellaneous_Invoice_State_8
            Miscellaneous_Invoice_State_9
            Miscellaneous_Invoice_State_10
            Miscellaneous_Invoice_Date_1
            Miscellaneous_Invoice_Date_2
            Miscellaneous_Invoice_Date_3
            Miscellaneous_Invoice_Date_4
            Miscellaneous_Invoice_Date_5
            Invoice_Notes
        End Enum
    End Class
End Namespace
