namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Names the PortAvailBySwitchAndSite_Unrsrv table and its thirteen columns, one string per
    /// column, for code that builds queries or reads rows by column name.
    /// </summary>
    public static class PortAvailBySwitchAndSite_Unrsrv
    {
        public const string TableName = "PortAvailBySwitchAndSite_Unrsrv";

        /// <summary>
        /// Thirteen names that match Field entry for entry and are in the same order as
        /// PortAvailableBySwitchAndSite.Fields; readonly fixes only the array reference, so a
        /// caller that writes an element changes it for every other user.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PortGroupGUID", "Port_Name", "Card_Type", "Card_Name", "SwitchGUID", "Start_Option", "Bad",
            "SiteGUID", "Multi_Mode_Service_Type", "Reusable", "Channel", "Notes"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PortGroupGUID = "PortGroupGUID";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
            public const string Card_Name = "Card_Name";
            public const string SwitchGUID = "SwitchGUID";
            public const string Start_Option = "Start_Option";
            public const string Bad = "Bad";
            public const string SiteGUID = "SiteGUID";
            public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
            public const string Reusable = "Reusable";
            public const string Channel = "Channel";
            public const string Notes = "Notes";
        }
    }
}
