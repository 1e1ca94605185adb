' The Fields / AdditionalFields enums that the classes of BillingFundedProgramPartialTransferResolutionDetail.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class BillingFundedProgramPartialTransferResolutionDetail
        Public Enum Fields
            GUID
            TransferResolutionMainGUID
            Historical_Account_Number
            HistoricalBillingAccountGUID
            Historical_Funded_Program
            HistoricalBillingFundedProgramGUID
            Total_Account_Resolved_Cost
            Total_Account_Foreign_Currency_Resolved_Cost
        End Enum
    End Class
End Namespace
