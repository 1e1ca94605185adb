' The Fields / AdditionalFields enums that the classes of Connectivity.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class Connectivity
            Public Enum Fields
                GUID
                AssignmentGUID
                SiteGUID
                BuildingGUID
                CrossNetworkGUID
                NetworkDeviceGUID
                NetworkDevicePortGUID
                Alternate_Location
                Directory_Building_Name
                Floor
                Room
                Jack
                Connectivity_Misc_1
                Connectivity_Misc_2
                Connectivity_Misc_3
                Dedicated_Plant
                DedicatedPortGUID
                Latitude
                Longitude
                Elevation
                Connection_Sequence
                Include_In_911
                ' Columns the client's set management names: CrossConnect's and the assignment's SetGUID.
                FacilityID
                Co
                Rack
                PortDirectoryNumber
                DesignGuid
                SetGUID
                ' Columns the client's FacilitiesConnectivityControl names (CrossConnect's).
                TerminalLinkGUID
                AppearanceBayNumber
                PerformBy
                Plan
                Working
                TerminalName
                ParentConnectivityGuid
                ' Named by the client's building terminal details (CrossConnect's).
                Side
                Quantity
            End Enum
        End Class
    End Class
End Namespace
