' The Fields / AdditionalFields enums that the classes of View.TerminalAppearanceList.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class TerminalAppearanceList
            Public Enum Fields
                Connected
                GUID
                ConnectionGUID
                ConnectionPathGUID
                BuildingGUID
                Building_Name
                TerminalGUID
                Connection_Name
                Path_Number
                Item_Number_or_Name
                Port
                Binding_Post
                FrameGUID
                Row_Number
                Block_Number
                Pin_Number
                Working
                Reserved
                ' The order columns 018 TerminalConnectionPath sorts and copies by; no table holds
                ' them (ConnectionMultiple names them only in its Fields enum), so the view
                ' selects NULL for them.
                ApparanceOrder
                PairOrder
                ConnSeqOrder
                RelSeqOrder
                ' Columns of ConnectionMultiple the client's FacilitiesConnectivityControl names.
                terminalAppearanceKEY
                terminalPosition
                appearanceKEY
                appearanceNumber
                ValueVALUE
                ' Not a view column: the key column the path dropdown gives its rows (the client's
                ' FacilitiesConnectivityControl reads it by this name).
                ValueKEY
            End Enum
        End Class
    End Class
End Namespace
