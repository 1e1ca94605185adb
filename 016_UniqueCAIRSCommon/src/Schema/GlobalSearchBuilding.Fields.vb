' The Fields / AdditionalFields enums that the classes of GlobalSearchBuilding.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class GlobalSearchBuilding
            Public Enum Fields
                SolrCategory
                PrimarySearchField_Building_Name
                SecondarySearchField_Directory_Building_Name
                SecondarySearchField_Description
                SecondarySearchField_Building_Misc_1
                SecondarySearchField_Building_Misc_2
                SecondarySearchField_Building_Misc_3
                SecondarySearchField_Building_Misc_4
                SecondarySearchField_Building_Misc_5
                SecondarySearchField_Site
                SecondarySearchField_Building_Type
            End Enum
        End Class
    End Class
End Namespace
