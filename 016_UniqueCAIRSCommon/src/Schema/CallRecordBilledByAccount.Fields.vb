' The Fields / AdditionalFields enums that the classes of CallRecordBilledByAccount.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class CallRecordBilledByAccount
            Public Enum Fields
                BACGUID
                Extension
                SiteGUID
                Site
                Total_Calls
                Total_Cost
                Year_Month
                Billed_Fiscal_Year
            End Enum
        End Class
    End Class
End Namespace
