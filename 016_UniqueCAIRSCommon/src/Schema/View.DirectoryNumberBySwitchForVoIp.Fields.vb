' The Fields / AdditionalFields enums that the classes of View.DirectoryNumberBySwitchForVoIp.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberByGroupForVoipForNumberPlanList
            Public Enum Fields
                GUID
                Status
                Directory_Number
                Number_Type
                Port_Number
                Assigned_Switch
                Date_Last_Deleted
                Months_Before_Reuse
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryNumberBySwitchForVoIp
            Public Enum Fields
                Status
                SwitchGUID
                Originating_Type
                Assigned_Switch
                Port_Number
                GUID
                NumberPlanGUID
                Directory_Number
                Number_Type
                DirectoryLineGUID
                Date_Last_Deleted
                Months_Before_Reuse
            End Enum
        End Class
    End Class
End Namespace
