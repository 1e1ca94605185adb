/*
 * Names the CALTETIXStationActiveConfigFile table, whose rows carry both a CALTETIXStationGUID and
 * a CALTETIXConfigFileGUID column. Fields and the nested Field constants hold the same seven names
 * in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXStationActiveConfigFile
    {
        public const string TableName = "CALTETIXStationActiveConfigFile";

        /// <summary>
        /// 7 names. Config_File_Date_Applied, Config_File_Relative_Path and Config_File_Text also
        /// appear in CALTETIXStationConfigFileHistory as separate copies.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXStationGUID", "CALTETIXConfigFileGUID", "Config_File_Generated_by_cairs_System", "Config_File_Date_Applied", "Config_File_Relative_Path", "Config_File_Text" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
            /// <summary>
            /// This is Fields[3]. The three columns that follow sit at indexes 4 to 6 here but at 6
            /// to 8 in CALTETIXStationConfigFileHistory, so the two lists share names, not
            /// positions.
            /// </summary>
            public const string Config_File_Generated_by_cairs_System = "Config_File_Generated_by_cairs_System";
            public const string Config_File_Date_Applied = "Config_File_Date_Applied";
            public const string Config_File_Relative_Path = "Config_File_Relative_Path";
            public const string Config_File_Text = "Config_File_Text";
        }
    }
}
