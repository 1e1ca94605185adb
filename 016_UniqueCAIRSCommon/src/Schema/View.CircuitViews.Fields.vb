' The Fields / AdditionalFields enums that the classes of View.CircuitViews.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class CircuitByLocation
            Public Enum AdditionalFields
                Circuit_Type
                Site
                Organization_Name
                Building_Name
                Directory_Building_Name
                Floor
                Room
                Jack
                Connectivity_Misc_1
                Connectivity_Misc_2
                Connectivity_Misc_3
            End Enum
        End Class
    End Class
End Namespace
