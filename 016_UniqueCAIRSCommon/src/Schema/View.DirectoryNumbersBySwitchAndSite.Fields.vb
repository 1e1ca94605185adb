' The Fields / AdditionalFields enums that the classes of View.DirectoryNumbersBySwitchAndSite.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class DirNumAvailableBySwitchAndSite
            Public Enum Fields
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                Port_Number
                SwitchGUID
                DirectoryLineGUID
                Originating_Type
                Status
                SiteGUID
                Date_Last_Deleted
                Months_Before_Reuse
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitchAndSite
            Public Enum Fields
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                Port_Number
                SwitchGUID
                DirectoryLineGUID
                Originating_Type
                Status
                SiteGUID
                Date_Last_Deleted
                Months_Before_Reuse
                ' The site's digits in the number plan (NumberPlanSiteAssociation), the default sort of 018 DirectoryNumberLookup.
                SiteDigits
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitchAndSiteForVoIp
            Public Enum Fields
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                Port_Number
                SwitchGUID
                DirectoryLineGUID
                Originating_Type
                Assigned_Switch
                Status
                SiteGUID
                Date_Last_Deleted
                Months_Before_Reuse
                ' Named by 024 frmDirectoryNumberPicker: DirectoryNumber and DirectoryNumberState are
                ' Directory_Number and Status under the names the picker reads; the other five no
                ' table holds, so the view gives them as nullable (NULL) columns.
                DirectoryNumber
                DirectoryNumberState
                DeviceName
                PortDescription
                SubscriberStatus
                ServiceProvider
                Community
            End Enum
        End Class
    End Class
End Namespace
