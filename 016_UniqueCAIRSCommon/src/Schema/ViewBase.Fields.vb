' The Fields / AdditionalFields enums that the classes of ViewBase.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class AcdMemberListDetails
            Public Enum Fields
                GUID
                AcdGroupGUID
                Position
                Directory_Number
                Port_Name
                Button_Number
                Is_Primary
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class FeatPkgFeatures
            Public Enum Fields
                GUID
                FeaturePkgGuid
                FeatureCodeGuid
                Category
                SwitchType
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class OrganizationPathWithAccountAssoc
            Public Enum Fields
                GUID
                Organization_Name
                Organization_Path
                Abbreviation
                Code
                Account_Number
                Telephone_Control_Officer_Group
                Organization_Level
                Sort_Position
                Org_Misc_1
                Org_Misc_2
                Org_Misc_3
                Org_Misc_4
                Org_Misc_5
                Billing_Rollup
                Inactive
            End Enum
        End Class
    End Class
End Namespace
