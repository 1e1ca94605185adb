' The Fields / AdditionalFields enums that the classes of View.BillingAccountNotesView.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BillingAccountNotesView
            Public Enum Fields
                GUID
                Account_Number
                Account_Type
                Note_Text
                Note_Subject
                Note_Category
                Note_Created_By
                Note_Creation_Date
                Site
                SiteGUID
            End Enum
        End Class
    End Class
End Namespace
