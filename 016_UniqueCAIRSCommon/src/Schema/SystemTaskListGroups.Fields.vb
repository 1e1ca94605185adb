' The Fields / AdditionalFields enums that the classes of SystemTaskListGroups.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class SystemTaskListGroups
        Public Enum Fields
            GUID
            Task_Group_Name
        End Enum
    End Class
End Namespace
