' The Fields / AdditionalFields enums that the classes of View.PhoneBookLookups.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class As5300PhoneBookLookup
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                Directory_Number
                Personnel
                BuildingGUID
                Room
                Publishing
                Set_Misc_1
                Set_Misc_2
                Set_Misc_3
                Set_Misc_4
                Set_Misc_5
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CiscoPhoneBookLookup
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                Directory_Number
                Personnel
                BuildingGUID
                Room
                Publishing
                Set_Misc_1
                Set_Misc_2
                Set_Misc_3
                Set_Misc_4
                Set_Misc_5
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class DirectoryLinePhoneBookLookup
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                Directory_Number
                Alt_Number
                Job_Description
                Personnel
                Office_Symbol
                BuildingGUID
                Room
                Key_Word
                Publishing
                Contact_Phone_Number
                SubscriberGUID
                Directory_Misc_1
                Directory_Misc_2
                Directory_Misc_3
                Directory_Misc_4
                Directory_Misc_5
                Directory_Misc_6
                Directory_Misc_7
                Directory_Misc_8
                Directory_Misc_9
                Directory_Misc_10
                Set_Misc_1
                Set_Misc_2
                Set_Misc_3
                Set_Misc_4
                Set_Misc_5
                Set_Misc_6
                Set_Misc_7
                Set_Misc_8
                Set_Misc_9
                Set_Misc_10
                Set_Misc_11
                Set_Misc_12
                Set_Misc_13
                Set_Misc_14
                Set_Misc_15
                Set_Misc_16
                Set_Misc_17
                Set_Misc_18
                Set_Misc_19
                Set_Misc_20
            End Enum
        End Class
    End Class
End Namespace
