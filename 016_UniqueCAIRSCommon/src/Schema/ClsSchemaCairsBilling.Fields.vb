' The Fields / AdditionalFields enums that the classes of ClsSchemaCairsBilling.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class BilledHistoryFolderAssoc
        Public Enum Fields
            GUID
            BillingAccountGUID
            BilledHistoryGUID
            Folder_Name
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class BillingAccountFolderAssoc
        Public Enum Fields
            GUID
            BillingAccountGUID
            Folder_Name
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class BillingAccountFunding
        Public Enum Fields
            GUID
            BillingAccountGUID
            BilledHistoryGUID
            UserGuid
            Payment_Type_GUID
            Payment_Method_GUID
            Payment_Location_GUID
            Receipt_Number
            Received_Date
            Amount_Due
            Amount_Submitted
            Change_Given
            Net_Payment
            Check_Number
            Check_Status
            Fiscal_Year
            Note
            endDate
            ' The funding-interest columns that 018 BillingAccountFunding copies on insert and sorts by.
            ServicePeriodStart
            Interest
            InterestCalcGUID
            OfferingGUID
            FundingGUID
            BracketSetupGUID
            OfferingName
        End Enum
    End Class
End Namespace
