' The Fields / AdditionalFields enums that the classes of AuthorizationCode.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class AuthorizationCode
        Public Enum Fields
            GUID
            Authorization_Code
            SwitchGUID
            BillingAccountGUID
            OrganizationGUID
            SubscriberGUID
            ClassOfServiceGUID
            ClassOfRestrictionGUID
            SwitchCOSGuid
            SwitchCORGuid
            Months_Before_Reuse
            Expiration_Date
            Miscellaneous_1
            Miscellaneous_2
            Miscellaneous_3
            Miscellaneous_4
            Miscellaneous_5
            Sent_To_Switch
            Withdraw_From_Switch
        End Enum
    End Class
End Namespace
