' The Fields / AdditionalFields enums that the classes of Views.PortalCallReports.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class PortalCallReport
            Public Enum Fields
                GUID
                BACGUID
                Account_Number
                Subscriber
                SubscriberGUID
                OrgGUID
                Organization_Name
                SiteGUID
                Site
                Call_Date
                Extension
                Call_Type
                Country
                State
                City
                Called_Number
                Cost
                Duration
            End Enum
        End Class
    End Class
End Namespace
