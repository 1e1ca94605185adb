namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Names the PortDetailBySwitchAndUsage table and its eight columns.
    /// </summary>
    public static class PortDetailBySwitchAndUsage
    {
        public const string TableName = "PortDetailBySwitchAndUsage";

        /// <summary>
        /// Unlike most column sets here, this one has no GUID column, so code that expects Fields
        /// to begin with GUID cannot be used with it; it also carries Port_Group_Name rather than
        /// PortGroupGUID.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "SwitchGUID", "Port_Group_Name", "Port_Name", "Card_Type", "Card_Name", "Bad", "SetMainGUID", "Available"
        };

        public static class Field
        {
            public const string SwitchGUID = "SwitchGUID";
            public const string Port_Group_Name = "Port_Group_Name";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
            public const string Card_Name = "Card_Name";
            public const string Bad = "Bad";
            public const string SetMainGUID = "SetMainGUID";
            public const string Available = "Available";
        }
    }
}
