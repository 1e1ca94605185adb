/*
 * Gives code that reads or writes these tables one place for their table and column names, kept as
 * string constants. Each static class pairs a const TableName with a static readonly Fields array
 * and a nested Field class. In each class the Fields array lists the same strings, in the same
 * order, as the Field constants. Each constant's value equals its own identifier, and every Fields
 * array starts with "GUID". Nothing here runs logic, and the only shared state is the arrays, so
 * there is no call order to keep.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Holds a StandardDirectoryGUID column, two CALTETIXAddress columns and a SwitchGUID column.
    /// StandardSetCALTETIXStationAssoc has the same five-column shape, keyed on
    /// StandardSetDeviceGUID instead.
    /// </summary>
    public static class StandardDirectoryCALTETIXAddressAssoc
    {
        /// <summary>
        /// TableName is const, so the C# compiler copies its value into every assembly that reads
        /// it. After changing it, rebuild those assemblies, or they keep using the old table name.
        /// </summary>
        public const String TableName = "StandardDirectoryCALTETIXAddressAssoc";
        /// <summary>
        /// Fields is static readonly, so the array reference can't be reassigned, but its five
        /// elements can still be written by any caller, and every other user would see that write;
        /// treat it as read-only. Its order follows Field below, so index 3 is CALTETIXAddressID.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardDirectoryGUID", "CALTETIXAddressGUID", "CALTETIXAddressID", "SwitchGUID" };
        /// <summary>
        /// Callers can name one column through the nested constants, such as
        /// StandardDirectoryCALTETIXAddressAssoc.Field.SwitchGUID, instead of relying on a position
        /// in Fields.
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// Every class in this file has a column with this exact string, and it is always index
            /// 0 of that class's Fields.
            /// </summary>
            public const String GUID = "GUID";
            /// <summary>
            /// The same spelling is used as a column in StandardDirectoryCALTETIXSetList,
            /// StandardDirectoryRelatedSetList and StandardDirectorySubscriberAssoc, so one value
            /// matches all four tables.
            /// </summary>
            public const String StandardDirectoryGUID = "StandardDirectoryGUID";
            /// <summary>
            /// CALTETIXAddressGUID and CALTETIXAddressID are two separate columns; filling one does not fill
            /// the other.
            /// </summary>
            public const String CALTETIXAddressGUID = "CALTETIXAddressGUID";
            public const String CALTETIXAddressID = "CALTETIXAddressID";
            /// <summary>
            /// The switch is referred to by a SwitchGUID column here, while the two set-list tables
            /// use a Switch_Name column. These are different strings and different columns.
            /// </summary>
            public const String SwitchGUID = "SwitchGUID";
        }
    }
    /// <summary>
    /// Nine columns with StandardDirectoryGUID last. Unlike the association table above, it has no
    /// CALTETIXAddress columns, only CALTETIX_Device_Name and CALTETIX_Station_Name.
    /// </summary>
    public static class StandardDirectoryCALTETIXSetList
    {
        public const String TableName = "StandardDirectoryCALTETIXSetList";
        /// <summary>
        /// Most value columns here use underscores (Button_Number, MAC_Address), while
        /// GUID-suffixed columns such as StandardDirectoryGUID do not. String equality in .NET is
        /// case-sensitive by default, so a lookup must use each string exactly as written.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Button_Number", "MAC_Address", "CALTETIX_Device_Name", "CALTETIX_Station_Name", "Set_Device_Identifier", "Set_Type_Name", "Switch_Name", "StandardDirectoryGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Button_Number = "Button_Number";
            public const String MAC_Address = "MAC_Address";
            public const String CALTETIX_Device_Name = "CALTETIX_Device_Name";
            public const String CALTETIX_Station_Name = "CALTETIX_Station_Name";
            public const String Set_Device_Identifier = "Set_Device_Identifier";
            public const String Set_Type_Name = "Set_Type_Name";
            public const String Switch_Name = "Switch_Name";
            public const String StandardDirectoryGUID = "StandardDirectoryGUID";
        }
    }
    /// <summary>
    /// Has the same columns as StandardDirectoryCALTETIXSetList minus MAC_Address, CALTETIX_Device_Name and
    /// CALTETIX_Station_Name. Button_Number sits at a different position, so position-based code cannot
    /// reuse one class's Fields order for the other.
    /// </summary>
    public static class StandardDirectoryRelatedSetList
    {
        public const String TableName = "StandardDirectoryRelatedSetList";
        /// <summary>
        /// In this array Set_Device_Identifier is at index 1 and Button_Number at index 2. In
        /// StandardDirectoryCALTETIXSetList's Fields, Button_Number is at index 1 and
        /// Set_Device_Identifier at index 5.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Set_Device_Identifier", "Button_Number", "Set_Type_Name", "Switch_Name", "StandardDirectoryGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Set_Device_Identifier = "Set_Device_Identifier";
            public const String Button_Number = "Button_Number";
            public const String Set_Type_Name = "Set_Type_Name";
            public const String Switch_Name = "Switch_Name";
            public const String StandardDirectoryGUID = "StandardDirectoryGUID";
        }
    }
    /// <summary>
    /// Twelve columns: the directory number, three number-plan columns, site and organization
    /// GUIDs, and five Miscellaneous columns. Number_Plan_Listing and NumberPlanListingGUID are
    /// distinct strings naming distinct columns.
    /// </summary>
    public static class StandardDirectorySingleRecord
    {
        public const String TableName = "StandardDirectorySingleRecord";
        /// <summary>
        /// The Miscellaneous columns sit at indexes 7 through 11. Index 11 is the last entry of
        /// this twelve-entry array, so a positional walk over them ends there.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Standard_Directory_Number", "NumberPlanGUID", "NumberPlanListingGUID", "Number_Plan_Listing", "SiteGUID", "OrganizationGUID", "Standard_Directory_Miscellaneous_1", "Standard_Directory_Miscellaneous_2", "Standard_Directory_Miscellaneous_3", "Standard_Directory_Miscellaneous_4", "Standard_Directory_Miscellaneous_5" };
        public static class Field
        {
            public const String GUID = "GUID";
            /// <summary>
            /// StandardSetPrimaryNumber has a column with this same spelling, next to its own
            /// separate Directory_Number column.
            /// </summary>
            public const String Standard_Directory_Number = "Standard_Directory_Number";
            public const String NumberPlanGUID = "NumberPlanGUID";
            public const String NumberPlanListingGUID = "NumberPlanListingGUID";
            public const String Number_Plan_Listing = "Number_Plan_Listing";
            public const String SiteGUID = "SiteGUID";
            public const String OrganizationGUID = "OrganizationGUID";
            public const String Standard_Directory_Miscellaneous_1 = "Standard_Directory_Miscellaneous_1";
            public const String Standard_Directory_Miscellaneous_2 = "Standard_Directory_Miscellaneous_2";
            public const String Standard_Directory_Miscellaneous_3 = "Standard_Directory_Miscellaneous_3";
            public const String Standard_Directory_Miscellaneous_4 = "Standard_Directory_Miscellaneous_4";
            public const String Standard_Directory_Miscellaneous_5 = "Standard_Directory_Miscellaneous_5";
        }
    }
    /// <summary>
    /// The smallest table in the directory group: the row GUID plus two GUID columns,
    /// StandardDirectoryGUID and SubscriberGUID.
    /// </summary>
    public static class StandardDirectorySubscriberAssoc
    {
        public const String TableName = "StandardDirectorySubscriberAssoc";
        public static readonly String[] Fields = { "GUID", "StandardDirectoryGUID", "SubscriberGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardDirectoryGUID = "StandardDirectoryGUID";
            public const String SubscriberGUID = "SubscriberGUID";
        }
    }
    /// <summary>
    /// Ends in the same three columns as StandardSetTemplateButtonFeature: SwitchFeatureCodeGUID,
    /// Switch_Feature_Text and Feature_Position. It uses StandardSetDeviceGUID and
    /// StandardButtonGUID where that class uses template GUIDs.
    /// </summary>
    public static class StandardFeature
    {
        public const String TableName = "StandardFeature";
        /// <summary>
        /// Indexes 3 to 5 line up with StandardSetTemplateButtonFeature's Fields:
        /// SwitchFeatureCodeGUID at 3, Switch_Feature_Text at 4, Feature_Position at 5. Indexes 1
        /// and 2 do not line up, because they hold different columns.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetDeviceGUID", "StandardButtonGUID", "SwitchFeatureCodeGUID", "Switch_Feature_Text", "Feature_Position" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetDeviceGUID = "StandardSetDeviceGUID";
            public const String StandardButtonGUID = "StandardButtonGUID";
            public const String SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
            public const String Switch_Feature_Text = "Switch_Feature_Text";
            public const String Feature_Position = "Feature_Position";
        }
    }
    /// <summary>
    /// Four columns, where StandardFeatureGUID is the StandardFeature TableName plus "GUID".
    /// Compared with StandardSetTemplateButtonFeatureParameter, it has no Feature_Setting_Position
    /// column.
    /// </summary>
    public static class StandardFeatureParameter
    {
        public const String TableName = "StandardFeatureParameter";
        /// <summary>
        /// Feature_Setting_Value is at index 3 both here and in
        /// StandardSetTemplateButtonFeatureParameter's Fields. That array has a fifth entry, so a
        /// loop sized for one array does not fit the other.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardFeatureGUID", "SwitchFeatureCodeCustomFieldGUID", "Feature_Setting_Value" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardFeatureGUID = "StandardFeatureGUID";
            public const String SwitchFeatureCodeCustomFieldGUID = "SwitchFeatureCodeCustomFieldGUID";
            public const String Feature_Setting_Value = "Feature_Setting_Value";
        }
    }
    /// <summary>
    /// Contact and e-mail columns with a StandardReportMainGUID column, which is the
    /// StandardReportMain TableName plus "GUID", followed by five Standard_Report_Email_Misc
    /// columns.
    /// </summary>
    public static class StandardReportEmail
    {
        public const String TableName = "StandardReportEmail";
        /// <summary>
        /// Twelve entries. Email_Address sits at index 5, between Contact_Primary_Number at 4 and
        /// Contact_Alternate_Number at 6. The Misc columns take indexes 7 through 11.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardReportMainGUID", "Contact_First_Name", "Contact_Last_Name", "Contact_Primary_Number", "Email_Address", "Contact_Alternate_Number", "Standard_Report_Email_Misc_1", "Standard_Report_Email_Misc_2", "Standard_Report_Email_Misc_3", "Standard_Report_Email_Misc_4", "Standard_Report_Email_Misc_5" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportMainGUID = "StandardReportMainGUID";
            public const String Contact_First_Name = "Contact_First_Name";
            public const String Contact_Last_Name = "Contact_Last_Name";
            public const String Contact_Primary_Number = "Contact_Primary_Number";
            /// <summary>
            /// StandardReportProcessEmailLog has a column with this exact spelling, so this one
            /// string names a column in both tables.
            /// </summary>
            public const String Email_Address = "Email_Address";
            public const String Contact_Alternate_Number = "Contact_Alternate_Number";
            public const String Standard_Report_Email_Misc_1 = "Standard_Report_Email_Misc_1";
            public const String Standard_Report_Email_Misc_2 = "Standard_Report_Email_Misc_2";
            public const String Standard_Report_Email_Misc_3 = "Standard_Report_Email_Misc_3";
            public const String Standard_Report_Email_Misc_4 = "Standard_Report_Email_Misc_4";
            public const String Standard_Report_Email_Misc_5 = "Standard_Report_Email_Misc_5";
        }
    }
    /// <summary>
    /// Puts report name, type, description, file and schedule columns in one table.
    /// StandardReportMain and StandardReportSchedule hold similar columns across two tables, joined
    /// by a StandardReportMainGUID column.
    /// </summary>
    public static class StandardReportList
    {
        public const String TableName = "StandardReportList";
        /// <summary>
        /// Scheduled_Month, Scheduled_Day_of_Week and Scheduled_Start_Time are at indexes 6, 7 and
        /// 8 here, but at 3, 5 and 2 in StandardReportSchedule's Fields. Positional code can't
        /// share one index table between the two.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Standard_Report_Name", "Standard_Report_Type", "Standard_Report_Description", "File_Name", "File_Type", "Scheduled_Month", "Scheduled_Day_of_Week", "Scheduled_Start_Time" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Standard_Report_Name = "Standard_Report_Name";
            /// <summary>
            /// This is a text column with the same name as StandardReportType's own column, while
            /// StandardReportMain refers to the type through a StandardReportTypeGUID column
            /// instead.
            /// </summary>
            public const String Standard_Report_Type = "Standard_Report_Type";
            public const String Standard_Report_Description = "Standard_Report_Description";
            public const String File_Name = "File_Name";
            /// <summary>
            /// StandardReportMain's file-type column is spelled ReportFileType, and its file column
            /// is File_Name_Prefix, so neither table's constants match the other's strings.
            /// </summary>
            public const String File_Type = "File_Type";
            public const String Scheduled_Month = "Scheduled_Month";
            public const String Scheduled_Day_of_Week = "Scheduled_Day_of_Week";
            public const String Scheduled_Start_Time = "Scheduled_Start_Time";
        }
    }
    /// <summary>
    /// StandardReportEmail, StandardReportProcessMain, StandardReportSchedule and
    /// StandardReportSearch each have a column named StandardReportMainGUID, built from this
    /// TableName plus "GUID".
    /// </summary>
    public static class StandardReportMain
    {
        public const String TableName = "StandardReportMain";
        /// <summary>
        /// Seven entries, with StandardReportTypeGUID at index 1 and Standard_Report_Description
        /// last at index 6.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardReportTypeGUID", "Standard_Report_Name", "File_Name_Prefix", "ReportFileType", "Body", "Standard_Report_Description" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportTypeGUID = "StandardReportTypeGUID";
            public const String Standard_Report_Name = "Standard_Report_Name";
            public const String File_Name_Prefix = "File_Name_Prefix";
            public const String ReportFileType = "ReportFileType";
            public const String Body = "Body";
            public const String Standard_Report_Description = "Standard_Report_Description";
        }
    }
    /// <summary>
    /// Has a StandardReportProcessMainGUID column, which is the StandardReportProcessMain TableName
    /// plus "GUID". It also holds Email_Address, Send_Date_and_Time, Email_Send_Status and two
    /// separate error columns, Error_Message and Error_Detail.
    /// </summary>
    public static class StandardReportProcessEmailLog
    {
        public const String TableName = "StandardReportProcessEmailLog";
        /// <summary>
        /// Send_Date_and_Time uses a lowercase "and", as Scheduled_Day_of_Week uses a lowercase
        /// "of"; matching must keep that casing.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardReportProcessMainGUID", "Email_Address", "Send_Date_and_Time", "Email_Send_Status", "Error_Message", "Error_Detail" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportProcessMainGUID = "StandardReportProcessMainGUID";
            public const String Email_Address = "Email_Address";
            public const String Send_Date_and_Time = "Send_Date_and_Time";
            public const String Email_Send_Status = "Email_Send_Status";
            public const String Error_Message = "Error_Message";
            public const String Error_Detail = "Error_Detail";
        }
    }
    /// <summary>
    /// Has both a StandardReportMainGUID and a StandardReportScheduleGUID column, each built from a
    /// TableName in this file plus "GUID", and Standard_Report_Process_Status is last at index 4.
    /// </summary>
    public static class StandardReportProcessMain
    {
        public const String TableName = "StandardReportProcessMain";
        public static readonly String[] Fields = { "GUID", "StandardReportMainGUID", "StandardReportScheduleGUID", "Standard_Report_Process_Date", "Standard_Report_Process_Status" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportMainGUID = "StandardReportMainGUID";
            public const String StandardReportScheduleGUID = "StandardReportScheduleGUID";
            public const String Standard_Report_Process_Date = "Standard_Report_Process_Date";
            public const String Standard_Report_Process_Status = "Standard_Report_Process_Status";
        }
    }
    /// <summary>
    /// Ten columns with separate month, day-of-month, day-of-week and week-of-month columns, a
    /// Recurrence_Skip_Count column, and Initial_Start_Date and End_By_Date.
    /// </summary>
    public static class StandardReportSchedule
    {
        public const String TableName = "StandardReportSchedule";
        /// <summary>
        /// Initial_Start_Date and End_By_Date are the last two entries, at indexes 8 and 9, after
        /// Recurrence_Skip_Count at index 7.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardReportMainGUID", "Scheduled_Start_Time", "Scheduled_Month", "Scheduled_Day_of_Month", "Scheduled_Day_of_Week", "Scheduled_Week_of_Month", "Recurrence_Skip_Count", "Initial_Start_Date", "End_By_Date" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportMainGUID = "StandardReportMainGUID";
            public const String Scheduled_Start_Time = "Scheduled_Start_Time";
            public const String Scheduled_Month = "Scheduled_Month";
            public const String Scheduled_Day_of_Month = "Scheduled_Day_of_Month";
            public const String Scheduled_Day_of_Week = "Scheduled_Day_of_Week";
            public const String Scheduled_Week_of_Month = "Scheduled_Week_of_Month";
            public const String Recurrence_Skip_Count = "Recurrence_Skip_Count";
            public const String Initial_Start_Date = "Initial_Start_Date";
            public const String End_By_Date = "End_By_Date";
        }
    }
    /// <summary>
    /// Each row has SearchFieldKey, SearchFieldValue and SearchType columns, a
    /// StandardReportMainGUID column and five Misc columns.
    /// </summary>
    public static class StandardReportSearch
    {
        public const String TableName = "StandardReportSearch";
        /// <summary>
        /// The Misc columns are at indexes 5 through 9 and are spelled
        /// Standard_Report_Search_Misc_N, not with the Miscellaneous spelling used by
        /// StandardDirectorySingleRecord and StandardSetDevice.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardReportMainGUID", "SearchFieldKey", "SearchFieldValue", "SearchType", "Standard_Report_Search_Misc_1", "Standard_Report_Search_Misc_2", "Standard_Report_Search_Misc_3", "Standard_Report_Search_Misc_4", "Standard_Report_Search_Misc_5" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardReportMainGUID = "StandardReportMainGUID";
            /// <summary>
            /// SearchFieldKey, SearchFieldValue and SearchType have no underscores, unlike the
            /// other non-GUID columns in this class.
            /// </summary>
            public const String SearchFieldKey = "SearchFieldKey";
            public const String SearchFieldValue = "SearchFieldValue";
            public const String SearchType = "SearchType";
            public const String Standard_Report_Search_Misc_1 = "Standard_Report_Search_Misc_1";
            public const String Standard_Report_Search_Misc_2 = "Standard_Report_Search_Misc_2";
            public const String Standard_Report_Search_Misc_3 = "Standard_Report_Search_Misc_3";
            public const String Standard_Report_Search_Misc_4 = "Standard_Report_Search_Misc_4";
            public const String Standard_Report_Search_Misc_5 = "Standard_Report_Search_Misc_5";
        }
    }
    /// <summary>
    /// Two columns. Its TableName plus "GUID" gives StandardReportTypeGUID, the column name used in
    /// StandardReportMain.
    /// </summary>
    public static class StandardReportType
    {
        public const String TableName = "StandardReportType";
        public static readonly String[] Fields = { "GUID", "Standard_Report_Type" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Standard_Report_Type = "Standard_Report_Type";
        }
    }
    /// <summary>
    /// Spells two columns with a lowercase Guid suffix, CiscoPhoneGuid and CiscoCtiGuid, but
    /// CiscoMobilityProfileGUID in capitals. A default case-sensitive comparison will not match one
    /// spelling against the other.
    /// </summary>
    public static class StandardSetCiscoPhoneAssoc
    {
        public const String TableName = "StandardSetCiscoPhoneAssoc";
        /// <summary>
        /// Seven entries, with SwitchGUID at index 3 between CiscoDeviceName at 2 and
        /// CiscoPhoneGuid at 4.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetDeviceGUID", "CiscoDeviceName", "SwitchGUID", "CiscoPhoneGuid", "CiscoCtiGuid", "CiscoMobilityProfileGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetDeviceGUID = "StandardSetDeviceGUID";
            public const String CiscoDeviceName = "CiscoDeviceName";
            public const String SwitchGUID = "SwitchGUID";
            public const String CiscoPhoneGuid = "CiscoPhoneGuid";
            public const String CiscoCtiGuid = "CiscoCtiGuid";
            public const String CiscoMobilityProfileGUID = "CiscoMobilityProfileGUID";
        }
    }
    /// <summary>
    /// Thirteen columns: switch, template, set type, site and organization GUIDs,
    /// Set_Device_Identifier, five Standard_Set_Miscellaneous columns and a VersionStamp.
    /// </summary>
    public static class StandardSetDevice
    {
        public const String TableName = "StandardSetDevice";
        /// <summary>
        /// VersionStamp is the last entry, at index 12. StandardSetTemplateButton is the only other
        /// class in this file with a VersionStamp column.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "SwitchGUID", "StandardSetTemplateGUID", "SetTypeGUID", "Set_Device_Identifier", "SiteGUID", "OrganizationGUID", "Standard_Set_Miscellaneous_1", "Standard_Set_Miscellaneous_2", "Standard_Set_Miscellaneous_3", "Standard_Set_Miscellaneous_4", "Standard_Set_Miscellaneous_5", "VersionStamp" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String SwitchGUID = "SwitchGUID";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const String SetTypeGUID = "SetTypeGUID";
            /// <summary>
            /// StandardDirectoryCALTETIXSetList, StandardDirectoryRelatedSetList and
            /// StandardSetPrimaryNumber have columns with this same spelling.
            /// </summary>
            public const String Set_Device_Identifier = "Set_Device_Identifier";
            public const String SiteGUID = "SiteGUID";
            public const String OrganizationGUID = "OrganizationGUID";
            public const String Standard_Set_Miscellaneous_1 = "Standard_Set_Miscellaneous_1";
            public const String Standard_Set_Miscellaneous_2 = "Standard_Set_Miscellaneous_2";
            public const String Standard_Set_Miscellaneous_3 = "Standard_Set_Miscellaneous_3";
            public const String Standard_Set_Miscellaneous_4 = "Standard_Set_Miscellaneous_4";
            public const String Standard_Set_Miscellaneous_5 = "Standard_Set_Miscellaneous_5";
            public const String VersionStamp = "VersionStamp";
        }
    }
    /// <summary>
    /// Matches StandardDirectoryCALTETIXAddressAssoc column for column, with Station in place of
    /// Address and StandardSetDeviceGUID in place of StandardDirectoryGUID. Both arrays have five
    /// entries in that same order.
    /// </summary>
    public static class StandardSetCALTETIXStationAssoc
    {
        public const String TableName = "StandardSetCALTETIXStationAssoc";
        /// <summary>
        /// Like StandardDirectoryCALTETIXAddressAssoc, this table stores both a GUID and an ID column
        /// for the linked CALTETIX record, plus the SwitchGUID.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetDeviceGUID", "CALTETIXStationGUID", "CALTETIXStationID", "SwitchGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetDeviceGUID = "StandardSetDeviceGUID";
            public const String CALTETIXStationGUID = "CALTETIXStationGUID";
            public const String CALTETIXStationID = "CALTETIXStationID";
            public const String SwitchGUID = "SwitchGUID";
        }
    }
    /// <summary>
    /// Twenty columns, holding text columns such as Site, Switch_Name and Set_Type_Name and, as
    /// separate entries, GUID columns such as SiteGUID, SwitchGUID and SetTypeGUID.
    /// </summary>
    public static class StandardSetPrimaryNumber
    {
        public const String TableName = "StandardSetPrimaryNumber";
        /// <summary>
        /// Text columns fill indexes 1 through 14, and the five GUID columns follow at 15 through
        /// 19. So Fields[15] is SiteGUID and Fields[19] is StandardSetTemplateGUID.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Set_Device_Identifier", "Set_Type_Name", "Switch_Name", "Standard_Directory_Number", "Directory_Number", "Button_Number", "Site", "Building_Name", "Floor", "Room", "Jack", "Network_Device_Identifier", "Network_Device_Name", "Device_Port_Number", "SiteGUID", "BuildingGUID", "SwitchGUID", "SetTypeGUID", "StandardSetTemplateGUID" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Set_Device_Identifier = "Set_Device_Identifier";
            public const String Set_Type_Name = "Set_Type_Name";
            public const String Switch_Name = "Switch_Name";
            public const String Standard_Directory_Number = "Standard_Directory_Number";
            public const String Directory_Number = "Directory_Number";
            public const String Button_Number = "Button_Number";
            /// <summary>
            /// Spelled simply Site, while the building's text column is Building_Name; the two name
            /// columns don't share a suffix.
            /// </summary>
            public const String Site = "Site";
            public const String Building_Name = "Building_Name";
            public const String Floor = "Floor";
            public const String Room = "Room";
            public const String Jack = "Jack";
            public const String Network_Device_Identifier = "Network_Device_Identifier";
            public const String Network_Device_Name = "Network_Device_Name";
            public const String Device_Port_Number = "Device_Port_Number";
            public const String SiteGUID = "SiteGUID";
            public const String BuildingGUID = "BuildingGUID";
            public const String SwitchGUID = "SwitchGUID";
            public const String SetTypeGUID = "SetTypeGUID";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
        }
    }
    /// <summary>
    /// Six columns, including Switch_Type as text and a Disabled column. StandardSetDevice,
    /// StandardSetPrimaryNumber, StandardSetTemplateButton, StandardSetTemplateButtonFeature and
    /// both template phone classes have a column named StandardSetTemplateGUID.
    /// </summary>
    public static class StandardSetTemplate
    {
        public const String TableName = "StandardSetTemplate";
        /// <summary>
        /// Disabled is the last entry at index 5, after Set_Change_Behavior at index 4.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Set_Template_Name", "Switch_Type", "SetTypeGUID", "Set_Change_Behavior", "Disabled" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Set_Template_Name = "Set_Template_Name";
            public const String Switch_Type = "Switch_Type";
            public const String SetTypeGUID = "SetTypeGUID";
            public const String Set_Change_Behavior = "Set_Change_Behavior";
            public const String Disabled = "Disabled";
        }
    }
    /// <summary>
    /// Holds Is_Primary, Button_Number, Button_Type, Button_Channel and Expansion_Group_Number,
    /// then StandardSetTemplateGUID and a VersionStamp.
    /// </summary>
    public static class StandardSetTemplateButton
    {
        public const String TableName = "StandardSetTemplateButton";
        /// <summary>
        /// StandardSetTemplateGUID is at index 6 here, just before VersionStamp at 7, while
        /// StandardSetTemplateButtonFeature keeps it at index 1.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "Is_Primary", "Button_Number", "Button_Type", "Button_Channel", "Expansion_Group_Number", "StandardSetTemplateGUID", "VersionStamp" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String Is_Primary = "Is_Primary";
            public const String Button_Number = "Button_Number";
            public const String Button_Type = "Button_Type";
            public const String Button_Channel = "Button_Channel";
            public const String Expansion_Group_Number = "Expansion_Group_Number";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const String VersionStamp = "VersionStamp";
        }
    }
    /// <summary>
    /// Has both a StandardSetTemplateGUID and a StandardSetTemplateButtonGUID column, as two
    /// separate entries at indexes 1 and 2.
    /// </summary>
    public static class StandardSetTemplateButtonFeature
    {
        public const String TableName = "StandardSetTemplateButtonFeature";
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateGUID", "StandardSetTemplateButtonGUID", "SwitchFeatureCodeGUID", "Switch_Feature_Text", "Feature_Position" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const String StandardSetTemplateButtonGUID = "StandardSetTemplateButtonGUID";
            public const String SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
            public const String Switch_Feature_Text = "Switch_Feature_Text";
            public const String Feature_Position = "Feature_Position";
        }
    }
    /// <summary>
    /// Adds Feature_Setting_Position after Feature_Setting_Value, at index 4. Its
    /// StandardSetTemplateButtonFeatureGUID column is the StandardSetTemplateButtonFeature
    /// TableName plus "GUID".
    /// </summary>
    public static class StandardSetTemplateButtonFeatureParameter
    {
        public const String TableName = "StandardSetTemplateButtonFeatureParameter";
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateButtonFeatureGUID", "SwitchFeatureCodeCustomFieldGUID", "Feature_Setting_Value", "Feature_Setting_Position" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateButtonFeatureGUID = "StandardSetTemplateButtonFeatureGUID";
            public const String SwitchFeatureCodeCustomFieldGUID = "SwitchFeatureCodeCustomFieldGUID";
            public const String Feature_Setting_Value = "Feature_Setting_Value";
            public const String Feature_Setting_Position = "Feature_Setting_Position";
        }
    }
    /// <summary>
    /// Its TableName is Standard_Set_Template_Cisco_CTI_Phone, with underscores. It is the only
    /// class in this file whose TableName differs from its own class name, so a table name built
    /// with nameof from this class gives a different string.
    /// </summary>
    public static class StandardSetTemplateCiscoCtiPhone
    {
        public const String TableName = "Standard_Set_Template_Cisco_CTI_Phone";
        /// <summary>
        /// Twenty entries. Network_Hold_MOH_Audio_Source precedes User_Hold_MOH_Audio_Source here
        /// at indexes 9 and 10, while StandardSetTemplateCiscoPhoneDeviceInformationGroup has User
        /// before Network at 12 and 13.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateGUID", "Description", "Device_Pool", "Common_Device_Configuration", "Calling_Search_Space", "Location", "User_Locale", "Media_Resource_Group_List", "Network_Hold_MOH_Audio_Source", "User_Hold_MOH_Audio_Source", "Use_Trusted_Relay_Point", "Calling_Party_Transformation_Calling_Search_Space", "GeoLocation", "Use_Device_Pool_Calling_Party_Transformation_CSS", "CTI_Miscellaneous_1", "CTI_Miscellaneous_2", "CTI_Miscellaneous_3", "CTI_Miscellaneous_4", "CTI_Miscellaneous_5" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const String Description = "Description";
            public const String Device_Pool = "Device_Pool";
            public const String Common_Device_Configuration = "Common_Device_Configuration";
            public const String Calling_Search_Space = "Calling_Search_Space";
            public const String Location = "Location";
            public const String User_Locale = "User_Locale";
            public const String Media_Resource_Group_List = "Media_Resource_Group_List";
            public const String Network_Hold_MOH_Audio_Source = "Network_Hold_MOH_Audio_Source";
            public const String User_Hold_MOH_Audio_Source = "User_Hold_MOH_Audio_Source";
            /// <summary>
            /// Spelled Use_Trusted_Relay_Point. The device information group's column is
            /// User_Trusted_Relay_Point, a different string, so the two constants can't stand in
            /// for each other.
            /// </summary>
            public const String Use_Trusted_Relay_Point = "Use_Trusted_Relay_Point";
            public const String Calling_Party_Transformation_Calling_Search_Space = "Calling_Party_Transformation_Calling_Search_Space";
            public const String GeoLocation = "GeoLocation";
            /// <summary>
            /// Ends in CSS instead of Calling_Search_Space, unlike
            /// Calling_Party_Transformation_Calling_Search_Space two entries above.
            /// </summary>
            public const String Use_Device_Pool_Calling_Party_Transformation_CSS = "Use_Device_Pool_Calling_Party_Transformation_CSS";
            public const String CTI_Miscellaneous_1 = "CTI_Miscellaneous_1";
            public const String CTI_Miscellaneous_2 = "CTI_Miscellaneous_2";
            public const String CTI_Miscellaneous_3 = "CTI_Miscellaneous_3";
            public const String CTI_Miscellaneous_4 = "CTI_Miscellaneous_4";
            public const String CTI_Miscellaneous_5 = "CTI_Miscellaneous_5";
        }
    }
    /// <summary>
    /// The four classes below each have a StandardSetTemplateCiscoPhoneGUID column, which is this
    /// TableName plus "GUID".
    /// </summary>
    public static class StandardSetTemplateCiscoPhone
    {
        public const String TableName = "StandardSetTemplateCiscoPhone";
        /// <summary>
        /// Protocol comes after the five CUCM_Miscellaneous columns, at index 12, so the Misc block
        /// at 7 through 11 is not at the end of this array.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateGUID", "Phone_Model_Name", "Phone_Template_Name", "Description", "Device_Pool", "Device_Class", "CUCM_Miscellaneous_1", "CUCM_Miscellaneous_2", "CUCM_Miscellaneous_3", "CUCM_Miscellaneous_4", "CUCM_Miscellaneous_5", "Protocol" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const String Phone_Model_Name = "Phone_Model_Name";
            public const String Phone_Template_Name = "Phone_Template_Name";
            public const String Description = "Description";
            public const String Device_Pool = "Device_Pool";
            public const String Device_Class = "Device_Class";
            public const String CUCM_Miscellaneous_1 = "CUCM_Miscellaneous_1";
            public const String CUCM_Miscellaneous_2 = "CUCM_Miscellaneous_2";
            public const String CUCM_Miscellaneous_3 = "CUCM_Miscellaneous_3";
            public const String CUCM_Miscellaneous_4 = "CUCM_Miscellaneous_4";
            public const String CUCM_Miscellaneous_5 = "CUCM_Miscellaneous_5";
            public const String Protocol = "Protocol";
        }
    }
    /// <summary>
    /// Eleven columns, with RSA_Key_Size and EC_Key_Size as separate columns and
    /// Certificate_Operation_Status following Operation_Completes_By.
    /// </summary>
    public static class StandardSetTemplateCiscoPhoneCertificationAuthorityProxy
    {
        public const String TableName = "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy";
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateCiscoPhoneGUID", "Certificate_Operation", "Authentication_Mode", "Authentication_String", "Key_Order", "RSA_Key_Size", "EC_Key_Size", "Operation_Completes_By", "Certificate_Operation_Status", "Note" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
            public const String Certificate_Operation = "Certificate_Operation";
            public const String Authentication_Mode = "Authentication_Mode";
            public const String Authentication_String = "Authentication_String";
            public const String Key_Order = "Key_Order";
            public const String RSA_Key_Size = "RSA_Key_Size";
            public const String EC_Key_Size = "EC_Key_Size";
            public const String Operation_Completes_By = "Operation_Completes_By";
            public const String Certificate_Operation_Status = "Certificate_Operation_Status";
            public const String Note = "Note";
        }
    }
    /// <summary>
    /// The largest column set in this file: 39 entries in Fields and the same 39 constants in
    /// Field.
    /// </summary>
    public static class StandardSetTemplateCiscoPhoneDeviceInformationGroup
    {
        public const String TableName = "StandardSetTemplateCiscoPhoneDeviceInformationGroup";
        /// <summary>
        /// Has columns with the same names as columns in StandardSetTemplateCiscoPhone and
        /// StandardSetTemplateCiscoCtiPhone, such as Description and Device_Pool. Here they are
        /// columns of this table, at indexes 4 and 5.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateCiscoPhoneGUID", "Device_Is_Enabled", "Device_Is_Trusted", "Description", "Device_Pool", "Common_Device_Configuration", "Softkey_Template", "Common_Phone_Profile", "Calling_Search_Space", "AAR_Calling_Search_Space", "Media_Resource_Group_List", "User_Hold_MOH_Audio_Source", "Network_Hold_MOH_Audio_Source", "Location", "AAR_Group", "User_Locale", "Network_Locale", "Built_In_Bridge", "Privacy", "Device_Mobility_Mode", "Owner", "Owner_User_Id", "Phone_Personalization", "Services_Provisioning", "Phone_Load_Name", "Single_Button_Barge", "Join_Across_Lines", "User_Trusted_Relay_Point", "BLF_Audible_Alert_Setting_Phone_Idle", "BLF_Audible_Alert_Setting_Phone_Busy", "Always_Use_Prime_Line", "Always_Use_Prime_Line_for_Voice_Message", "GeoLocation", "Allow_Control_of_Device_from_CTI", "Logged_Into_Hunt_Group", "Remote_Device", "Protected_Device", "Require_Off_Premise_Location" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
            public const String Device_Is_Enabled = "Device_Is_Enabled";
            public const String Device_Is_Trusted = "Device_Is_Trusted";
            public const String Description = "Description";
            public const String Device_Pool = "Device_Pool";
            public const String Common_Device_Configuration = "Common_Device_Configuration";
            public const String Softkey_Template = "Softkey_Template";
            public const String Common_Phone_Profile = "Common_Phone_Profile";
            public const String Calling_Search_Space = "Calling_Search_Space";
            public const String AAR_Calling_Search_Space = "AAR_Calling_Search_Space";
            public const String Media_Resource_Group_List = "Media_Resource_Group_List";
            public const String User_Hold_MOH_Audio_Source = "User_Hold_MOH_Audio_Source";
            public const String Network_Hold_MOH_Audio_Source = "Network_Hold_MOH_Audio_Source";
            public const String Location = "Location";
            public const String AAR_Group = "AAR_Group";
            public const String User_Locale = "User_Locale";
            public const String Network_Locale = "Network_Locale";
            public const String Built_In_Bridge = "Built_In_Bridge";
            public const String Privacy = "Privacy";
            public const String Device_Mobility_Mode = "Device_Mobility_Mode";
            public const String Owner = "Owner";
            public const String Owner_User_Id = "Owner_User_Id";
            public const String Phone_Personalization = "Phone_Personalization";
            public const String Services_Provisioning = "Services_Provisioning";
            public const String Phone_Load_Name = "Phone_Load_Name";
            public const String Single_Button_Barge = "Single_Button_Barge";
            public const String Join_Across_Lines = "Join_Across_Lines";
            public const String User_Trusted_Relay_Point = "User_Trusted_Relay_Point";
            public const String BLF_Audible_Alert_Setting_Phone_Idle = "BLF_Audible_Alert_Setting_Phone_Idle";
            public const String BLF_Audible_Alert_Setting_Phone_Busy = "BLF_Audible_Alert_Setting_Phone_Busy";
            public const String Always_Use_Prime_Line = "Always_Use_Prime_Line";
            public const String Always_Use_Prime_Line_for_Voice_Message = "Always_Use_Prime_Line_for_Voice_Message";
            public const String GeoLocation = "GeoLocation";
            public const String Allow_Control_of_Device_from_CTI = "Allow_Control_of_Device_from_CTI";
            public const String Logged_Into_Hunt_Group = "Logged_Into_Hunt_Group";
            public const String Remote_Device = "Remote_Device";
            public const String Protected_Device = "Protected_Device";
            public const String Require_Off_Premise_Location = "Require_Off_Premise_Location";
        }
    }
    /// <summary>
    /// Uses the full name Do_Not_Disturb for one column and the DND_ prefix for the other two, so
    /// both spellings occur in one table.
    /// </summary>
    public static class StandardSetTemplateCiscoPhoneDoNotDisturbGroup
    {
        public const String TableName = "StandardSetTemplateCiscoPhoneDoNotDisturbGroup";
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateCiscoPhoneGUID", "Do_Not_Disturb", "DND_Option", "DND_Incoming_Call_Alert" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
            public const String Do_Not_Disturb = "Do_Not_Disturb";
            public const String DND_Option = "DND_Option";
            public const String DND_Incoming_Call_Alert = "DND_Incoming_Call_Alert";
        }
    }
    public static class StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
    {
        public const String TableName = "StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel";
        /// <summary>
        /// After the parent GUID at index 1, the three MLPP_ columns take indexes 2 to 4 and the
        /// two Confidential_Access_ columns take 5 and 6.
        /// </summary>
        public static readonly String[] Fields = { "GUID", "StandardSetTemplateCiscoPhoneGUID", "MLPP_Domain", "MLPP_Indication", "MLPP_Preemption", "Confidential_Access_Mode", "Confidential_Access_Level" };
        public static class Field
        {
            public const String GUID = "GUID";
            public const String StandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
            public const String MLPP_Domain = "MLPP_Domain";
            public const String MLPP_Indication = "MLPP_Indication";
            public const String MLPP_Preemption = "MLPP_Preemption";
            public const String Confidential_Access_Mode = "Confidential_Access_Mode";
            public const String Confidential_Access_Level = "Confidential_Access_Level";
        }
    }

}
