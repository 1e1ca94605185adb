' The Fields / AdditionalFields enums that the classes of View.BilledHistoryCombinedCostByExtensionSummary.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BilledHistoryCombinedCostByExtensionSummary
            Public Enum Fields
                BilledHistoryGUID
                Item_Number_or_Name
                Organization
                Total_One_Time_Charges
                Total_Recurring_Charges
                Total_Call_Charges
                Total_Mission_Funded_One_Time_Charges
                Total_Mission_Funded_Recurring_Charges
                Total_Mission_Funded_Call_Charges
                ' Columns of the 018 number/circuit summary export (BillExportManager.NumberCircuitSummaryExport.vb); no source column.
                Mission_Address
                Telecom_Item_Type
            End Enum
        End Class
    End Class
End Namespace
