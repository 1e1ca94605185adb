' The Fields / AdditionalFields enums that the classes of View.PortalBalancesAndBills.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class PortalBalanceCombined
            Public Enum AdditionalFields
                Statement_Balance
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalBalanceCombinedDetail
            Public Enum AdditionalFields
                Statement_Balance
                Account_Number
                Account_Type
                Is_Certified
                Site
                Category
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalBillCombinedSummary
            Public Enum Fields
                Bill_From_Date
                Bill_To_Date
                Total_Bills_Sent
                Total_Bills_Certified
                Account_Type
                Non_Mission_Funded_Charges
                Non_Mission_Funded_OneTime_Charge
                Non_Mission_Funded_Recurring_Charge
                Non_Mission_Funded_Call_Charge
                Mission_Funded_Charges
                Mission_Funded_OneTime_Charge
                Mission_Funded_Recurring_Charge
                Mission_Funded_Call_Charge
                Total_Payment
                Total_Adjustment_Charge
                Total_Charges
                Total_OneTime_Charge
                Total_Recurring_Charge
                Total_Call_Charge
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalConsolidatedBillDate
            Public Enum Fields
                BillingPeriod
                SubscriberGUID
                TCOGuid
                BilledHistoryGUID
                BillingAccountGUID
                Bill_From_Date
                Bill_To_Date
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PortalConsolidatedCharges
            Public Enum Fields
                GUID
                SubscriberGUID
                TCOGuid
                Account_Number
                Is_Certified
                BillingAccountGUID
                Bill_From_Date
                Bill_To_Date
                Due_Date
                Total_Charges
                Statement_Balance
                Total_Payment
                Previous_Balance
                Total_OneTime_Charge
                Total_Recurring_Charge
                Total_Call_Charge
                Total_Adjustment_Charge
                BillCompleted
            End Enum
        End Class
    End Class
End Namespace
