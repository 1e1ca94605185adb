' The Fields / AdditionalFields enums that the classes of View.BilledAssignmentGetAccountForCallSync.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BilledAssignmentGetAccountForCallSync
            Public Enum Fields
                GUID
                Number
                Start_Billing_Date
                End_Billing_Date
                BillingAccountGUID
                OrganizationGUID
                SiteGUID
                SubscriberGUID
                CustomerCodeGUID
            End Enum
        End Class
    End Class
End Namespace
