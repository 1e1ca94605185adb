' The Fields / AdditionalFields enums that the classes of ConfiguredSets.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class ConfiguredSets
            Public Enum Fields
                GUID
                SiteGUID
                SwitchGUID
                Organization
                Organization_Path
                Primary_Number
                Port_Name
                SetTemplateGUID
                SetTypeGUID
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
                SubscriberGUID
                TerminalGUID
            End Enum
        End Class
    End Class
End Namespace
