' The Fields / AdditionalFields enums that the classes of View.FundedProgramDynamicBilling.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class DynamicBillingInvoiceDiscrepancies
            Public Enum Fields
                GUID
                Vendor_Name
                Invoice_Number
                Invoice_Date
                Payment_Due_Date
                Customer_Number
                Total_Invoice_Amount
                Discrepancy_Transfer_Amount
                Foreign_Currency_Total_Invoice_Amount
                Foreign_Currency_Discrepancy_Transfer_Amount
                BillingRunGUID
                VendorGUID
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FundedProgramDynamicBillingSummaryBase
            Public Enum Fields
                GUID
                BillingRunGUID
                Vendor_Name
                Invoice_Number
                Exchange_Rate_Type
                Billing_Currency
                Exchange_Rate
                Account_Number
                BillingAccountGUID
                FundedAccountAssocGUID
                Pending_Account_Charges
                Pending_Account_Foreign_Currency_Charges
                Funds_Center
                Fund
                Functional_Area
                Funded_Program
                Additional_Fund_Information
                Available_Allotment
                Pending_Funded_Program_Charges
                Remaining_Balance
            End Enum
        End Class
    End Class
End Namespace
