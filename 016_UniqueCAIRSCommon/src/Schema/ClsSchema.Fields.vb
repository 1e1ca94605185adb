' The Fields / AdditionalFields enums that the classes of ClsSchema.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CiscoExtensionMobilityLogin
        Public Enum Fields
            GUID
            SwitchGUID
            PhysicalSetCiscoPhoneGuid
            ProfileCiscoPhoneGuid
            ProfileCucmGuid
            PhysicalSetCucmGuid
            CurrentUserOwnerGuid
            LastUserOwnerGuid
            CurrentUserCucmGuidString
            LastUserCucmGuidString
            LoginDate
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class CiscoSpeedDial
        Public Enum Fields
            GUID
            StandardButtonGUID
            Speed_Dial_Number
            Label
            ASCII_Label
            SwitchIndex
            Unassigned
        End Enum
    End Class
End Namespace
