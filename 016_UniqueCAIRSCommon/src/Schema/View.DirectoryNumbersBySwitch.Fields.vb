' The Fields / AdditionalFields enums that the classes of View.DirectoryNumbersBySwitch.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitch
            Public Enum Fields
                Status
                SwitchGUID
                Originating_Type
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                Port_Number
                DirectoryLineGUID
                Date_Last_Deleted
                Months_Before_Reuse
                Entitled
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanBySiteAndSwitch
            Public Enum AdditionalFields
                SiteGUID
                SwitchGUID
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class NumberPlanListingBySwitch
            Public Enum Fields
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                SwitchGUID
            End Enum
        End Class
    End Class
End Namespace
