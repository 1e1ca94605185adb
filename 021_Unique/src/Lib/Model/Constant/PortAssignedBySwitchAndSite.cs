/*
 * Holds the table name and the eight column names of PortAssignedBySwitchAndSite as compile-time
 * strings, so callers name columns through these members instead of typing literals.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortAssignedBySwitchAndSite
    {
        public const string TableName = "PortAssignedBySwitchAndSite";

        /// <summary>
        /// Lists the same names as Field, in the same order, but as separate literals, so renaming
        /// a column means editing both places.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PortGroupGUID", "Port_Name", "Card_Type", "SwitchGUID", "Start_Option", "Bad", "SiteGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PortGroupGUID = "PortGroupGUID";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
            public const string SwitchGUID = "SwitchGUID";
            public const string Start_Option = "Start_Option";
            public const string Bad = "Bad";
            public const string SiteGUID = "SiteGUID";
        }
    }
}
