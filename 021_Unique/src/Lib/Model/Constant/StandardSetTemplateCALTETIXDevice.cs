/*
 * Gives the StandardSetTemplateCALTETIXDevice table name and its nine column names as string
 * constants, in two shapes. The Fields array keeps them in declared order for code that walks
 * every column. The nested Field class names each column for code that needs only one. Both hold
 * the same nine names in the same order, so adding or renaming a column means editing both.
 */
namespace Unique.Lib.Model.Constant
{
    public static class StandardSetTemplateCALTETIXDevice
    {
        public const string TableName = "StandardSetTemplateCALTETIXDevice";
        /// <summary>
        /// Nine entries: StandardSetTemplateGUID is at index 7 and VersionStamp at index 8.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",      
            "CALTETIX_Set_Type_Name",         
            "CALTETIX_Device_Type",         
            "CALTETIX_LAN_ID",         
            "CALTETIX_Device_Configured",         
            "CALTETIX_Device_Software_Version",         
            "CALTETIX_Device_Description",         
            "StandardSetTemplateGUID",         
            "VersionStamp",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIX_Set_Type_Name = "CALTETIX_Set_Type_Name";
            public const string CALTETIX_Device_Type = "CALTETIX_Device_Type";
            public const string CALTETIX_LAN_ID = "CALTETIX_LAN_ID";
            public const string CALTETIX_Device_Configured = "CALTETIX_Device_Configured";
            public const string CALTETIX_Device_Software_Version = "CALTETIX_Device_Software_Version";
            public const string CALTETIX_Device_Description = "CALTETIX_Device_Description";
            public const string StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const string VersionStamp = "VersionStamp";
        }
    }
}
