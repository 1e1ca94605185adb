namespace Unique.Lib.Model.Constant
{
    public static class CALTETIXDevice
    {
        public const string TableName = "CALTETIXDevice";

        /// <summary>
        /// 10 names, in the same order as the Field constants.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIXSetTypeGUID", "MAC_Address", "CALTETIX_Device_Name", "CALTETIX_Device_Type", "CALTETIXLanGUID", "CALTETIX_Device_Configured", "CALTETIX_Device_Software_Version", "CALTETIX_Device_Description" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIXSetTypeGUID = "CALTETIXSetTypeGUID";
            /// <summary>
            /// MAC_Address is also a column name in CALTETIXPhoneImportView. That class keeps its own
            /// copy of the string, so a rename must be made in both.
            /// </summary>
            public const string MAC_Address = "MAC_Address";
            public const string CALTETIX_Device_Name = "CALTETIX_Device_Name";
            public const string CALTETIX_Device_Type = "CALTETIX_Device_Type";
            public const string CALTETIXLanGUID = "CALTETIXLanGUID";
            public const string CALTETIX_Device_Configured = "CALTETIX_Device_Configured";
            public const string CALTETIX_Device_Software_Version = "CALTETIX_Device_Software_Version";
            public const string CALTETIX_Device_Description = "CALTETIX_Device_Description";
        }
    }
}
