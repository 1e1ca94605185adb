' The Fields / AdditionalFields enums that the classes of View_Schema_AccountDaysPastDue.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class AccountDaysPastDue
            Public Enum Fields
                GUID
                Account_Number
                Due_Date
                Days_Past_Due
                Account_Type
                Status
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountLastCurrentDueDate
            Public Enum Fields
                GUID
                Last_Current_Due_Date
            End Enum
        End Class
    End Class
End Namespace
