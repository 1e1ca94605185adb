' The Fields / AdditionalFields enums that the classes of CAIRSViewDef.ConnectivityViews.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class BuildingTerminalConnectionPathHelper
            Public Enum Fields
                GUID
                BuildingGUID
                TerminalGUID
                ConnectionGroupGUID
                ConnectionPathGUID
                Site
                Building_Name
                Building_Type
                Terminal_Name
                Terminal_Type
                Connection_Name
                Connection_Type
                Path_Number
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CrossConnectSetView
            Public Enum Fields
                GUID
                PortGUID
                AssignmentGUID
                SetMainGUID
                SetMainPortGUID
            End Enum
        End Class
    End Class
End Namespace
