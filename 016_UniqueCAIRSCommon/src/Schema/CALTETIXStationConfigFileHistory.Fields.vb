' The Fields / AdditionalFields enums that the classes of CALTETIXStationConfigFileHistory.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CALTETIXStationConfigFileHistory
        Public Enum Fields
            GUID
            CALTETIXStationGUID
            CALTETIXConfigFileGUID
            Config_File_Date_Generated
            Config_File_Update_Status
            Config_File_Status_Detail
            Config_File_Date_Applied
            Config_File_Relative_Path
            Config_File_Text
        End Enum
    End Class
End Namespace
