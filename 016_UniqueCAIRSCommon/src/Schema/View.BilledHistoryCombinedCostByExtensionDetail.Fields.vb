' The Fields / AdditionalFields enums that the classes of View.BilledHistoryCombinedCostByExtensionDetail.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BilledHistoryCombinedCostByExtensionDetail
            Public Enum Fields
                BilledHistoryGUID
                Item_Number_or_Name
                Organization
                One_Time_Charge
                Recurring_Charge
                Call_Charge
                Mission_Funded_One_Time_Charge
                Mission_Funded_Recurring_Charge
                Mission_Funded_Call_Charge
            End Enum
        End Class
    End Class
End Namespace
