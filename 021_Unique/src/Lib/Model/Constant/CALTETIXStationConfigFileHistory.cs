namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXStationConfigFileHistory
    {
        public const string TableName = "CALTETIXStationConfigFileHistory";

        /// <summary>
        /// 9 names. Compared with CALTETIXStationActiveConfigFile, this list adds
        /// Config_File_Date_Generated, Config_File_Update_Status and Config_File_Status_Detail, and
        /// it lacks Config_File_Generated_by_cairs_System.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXStationGUID", "CALTETIXConfigFileGUID", "Config_File_Date_Generated", "Config_File_Update_Status", "Config_File_Status_Detail", "Config_File_Date_Applied", "Config_File_Relative_Path", "Config_File_Text" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
            public const string Config_File_Date_Generated = "Config_File_Date_Generated";
            public const string Config_File_Update_Status = "Config_File_Update_Status";
            public const string Config_File_Status_Detail = "Config_File_Status_Detail";
            /// <summary>
            /// This is the same name as the column in CALTETIXStationActiveConfigFile. Each class holds
            /// its own copy.
            /// </summary>
            public const string Config_File_Date_Applied = "Config_File_Date_Applied";
            public const string Config_File_Relative_Path = "Config_File_Relative_Path";
            public const string Config_File_Text = "Config_File_Text";
        }
    }
}
