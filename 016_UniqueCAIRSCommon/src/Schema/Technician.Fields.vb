' The Fields / AdditionalFields enums that the classes of Technician.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class Technician
        Public Enum Fields
            Technician
            GUID
            EMail_Address
            Primary_Contact_Number
            Secondary_Contact_Number
            Technician_Misc_1
            Technician_Misc_2
            Technician_Misc_3
            Technician_Misc_4
        End Enum
    End Class
End Namespace
