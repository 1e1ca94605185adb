' The Fields / AdditionalFields enums that the classes of View_ConfiguredSetsLocation.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class ConfiguredSetsLocation
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                Building_Name
                Directory_Building_Name
                Floor
                Room
                Jack
                First_Connection
                First_Pair
                Primary_Number
                Port_Name
                SwitchGUID
                Site
                Switch_Name
                Organization_Name
                Trouble_Restoration_Priority
                Emergency_Location_Building
                Emergency_Location_Floor
                Emergency_Location_Room
            End Enum
        End Class
    End Class
End Namespace
