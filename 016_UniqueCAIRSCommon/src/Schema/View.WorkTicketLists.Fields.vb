' The Fields / AdditionalFields enums that the classes of View.WorkTicketLists.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class OrganizationPath
            Public Enum Fields
                GUID
                Organization_Name
                Organization_Get_Path
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketList
            Public Enum AdditionalFields
                Site
                Work_Flow
                GroupGUID
                Work_Ticket_Group
                Group_Priority
                Priority_In_Group
                Group_Category
                Work_Ticket_Category
                Work_Ticket_Custom_Status
                Work_Ticket_Severity
                Severity_Priority
                Created_By_User
                Created_By_Subscriber
                Building_Name
                Organization_Name
                Subscriber_Name
                Account_Number
                TCO_Group_Name
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketListEditByGroup
            Public Enum AdditionalFields
                WorkTicketGroupGUID
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class WorkTicketNoteList
            Public Enum AdditionalFields
                User_Name
                Subscriber_Name
            End Enum
        End Class
    End Class
End Namespace
