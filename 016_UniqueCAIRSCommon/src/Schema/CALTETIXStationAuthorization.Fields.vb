' The Fields / AdditionalFields enums that the classes of CALTETIXStationAuthorization.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CALTETIXStationAuthorization
        Public Enum Fields
            GUID
            CALTETIXStationGUID
            CALTETIX_Use_Authorization
            CALTETIX_Authorization_Account
            CALTETIX_Authorization_Password
            CALTETIXRealmOrDomainGUID
            CALTETIX_Authorization_Algorithm
            CALTETIX_Authorization_Type
            Save_To_Config_File
        End Enum
    End Class
End Namespace
