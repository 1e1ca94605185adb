' The Fields / AdditionalFields enums that the classes of BilledAssnGeneralDrop.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BilledAssnGeneralDrop
            Public Enum Fields
                BillingAccountGUID
                SiteGUID
                OrganizationGUID
                SubscriberGUID
                Account_Number
                Subscriber_Name
                Organization
                Allow_Call_Charges
                Allow_One_Time_Charges
                Allow_Recurring_Charges
                Official
                Acct_Misc_01
                Acct_Misc_02
                Acct_Misc_03
                Acct_Misc_04
                Acct_Misc_05
                Acct_Misc_06
                Acct_Misc_07
                Acct_Misc_08
                Acct_Misc_09
                Acct_Misc_10
            End Enum
        End Class
    End Class
End Namespace
