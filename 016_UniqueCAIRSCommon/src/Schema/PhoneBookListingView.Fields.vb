' The Fields / AdditionalFields enums that the classes of PhoneBookListingView.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class OperatorDSNList
            Public Enum Fields
                GUID
                DSN_Listing
                Keyword
                City
                State
                Commercial_Exchange
                DSN_Telephone
                DSN_Operator_Number
                Country
                Is_4_Wire
                Publish_Listing
                Protected_Record
                Per_Minute_Rate
                Region
                Notes
                Is_IC
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PhoneBookListingView
            Public Enum AdditionalFields
                Phone_Book_Section_Code
                Phone_Book_Section_Name
                Section_Sort_Order
                Section_New_Page
                Organization_Name
                Organization_Path
                Site
                Site_Code
                Building_Name
                First_Name
                Last_Name
            End Enum
        End Class
    End Class
End Namespace
