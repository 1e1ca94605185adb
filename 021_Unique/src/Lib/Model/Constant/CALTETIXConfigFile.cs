/*
 * Names the CALTETIXConfigFile table and its nine columns, with Fields and the Field constants
 * carrying the same names in the same order, kept in step by hand. CALTETIXConfigFileDataEntry,
 * CALTETIXStationActiveConfigFile and CALTETIXStationConfigFileHistory each carry a
 * CALTETIXConfigFileGUID column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXConfigFile
    {
        public const string TableName = "CALTETIXConfigFile";

        /// <summary>
        /// Unlike most tables in this folder there is no SwitchGUID column; Server_Sub_Folder_Path,
        /// Record_Type, Root_Tag and Disabled also lack the CALTETIX_ prefix.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXUserAgentOrSetTypeGUID", "CALTETIX_Config_File_Common_Name", "Server_Sub_Folder_Path", "Record_Type", "CALTETIX_Config_File_Description", "CALTETIX_Config_File_XML_Encoding", "Root_Tag", "Disabled" };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// The words run in the opposite order from the CALTETIXSetTypeOrUserAgent table name. Copy
            /// this constant instead of retyping the name.
            /// </summary>
            public const string CALTETIXUserAgentOrSetTypeGUID = "CALTETIXUserAgentOrSetTypeGUID";
            public const string CALTETIX_Config_File_Common_Name = "CALTETIX_Config_File_Common_Name";
            public const string Server_Sub_Folder_Path = "Server_Sub_Folder_Path";
            public const string Record_Type = "Record_Type";
            public const string CALTETIX_Config_File_Description = "CALTETIX_Config_File_Description";
            public const string CALTETIX_Config_File_XML_Encoding = "CALTETIX_Config_File_XML_Encoding";
            public const string Root_Tag = "Root_Tag";
            public const string Disabled = "Disabled";
        }
    }
}
