' The Fields / AdditionalFields enums that the classes of CALTETIXUserAddressAssoc.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CALTETIXUserAddressAssoc
        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIXUserGUID
            CALTETIXAddressGUID
            CALTETIX_User_Address_Is_Primary_Address
            CALTETIX_User_Address_Is_Preferred_Address
            CALTETIX_User_Address_Include_In_Presence
            CALTETIX_User_Address_Offer_Calls
        End Enum
    End Class
End Namespace
