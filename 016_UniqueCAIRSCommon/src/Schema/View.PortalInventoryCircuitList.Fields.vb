' The Fields / AdditionalFields enums that the classes of View.PortalInventoryCircuitList.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class PortalInventoryCircuitList
            Public Enum AdditionalFields
                CustomerCodeGUID
                Site
                Organization_Path
                Organization_Name
                Circuit_Type
                Local_Circuit_ID
                BuildingGUID
                Building_Name
                First_Connection_Name
                First_Path_Number
                Floor
                Room
            End Enum
        End Class
    End Class
End Namespace
