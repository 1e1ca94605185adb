' The Fields / AdditionalFields enums that the classes of CALTETIXSetTypeOrUserAgent.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CALTETIXSetTypeOrUserAgent
        Public Enum Fields
            GUID
            CALTETIX_Set_Type_or_User_Agent_ID
            CALTETIX_Set_Type_or_User_Agent_Description
            CALTETIX_End_Point_Type
            CALTETIX_Device_or_Board_Type
            SetTypeGUID
            Disabled
        End Enum
    End Class
End Namespace
