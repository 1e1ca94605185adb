namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Holds the PortDetail table name and twelve column names; PortDetailDataSync repeats each of
    /// these columns in a plain form and a _CAIRS form.
    /// </summary>
    public static class PortDetail
    {
        public const string TableName = "PortDetail";

        /// <summary>
        /// Equal entry for entry to PortAvailable.Fields, but the two arrays are separate objects,
        /// so editing one list does not change the other.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PortGroupGUID", "Port_Name", "Card_Type", "Card_Name", "Start_Option", "Bad",
            "Multi_Mode_Service_Type", "Reusable", "Do_Not_Sync", "Channel", "Notes"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PortGroupGUID = "PortGroupGUID";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
            public const string Card_Name = "Card_Name";
            public const string Start_Option = "Start_Option";
            public const string Bad = "Bad";
            public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
            public const string Reusable = "Reusable";
            /// <summary>
            /// Do_Not_Sync is present here and in PortAvailable but not in the switch-and-site
            /// column sets.
            /// </summary>
            public const string Do_Not_Sync = "Do_Not_Sync";
            public const string Channel = "Channel";
            public const string Notes = "Notes";
        }
    }
}
