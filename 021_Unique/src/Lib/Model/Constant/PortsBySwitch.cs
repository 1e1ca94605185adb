/*
 * Names the PortsBySwitch table and its seven columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortsBySwitch
    {
        public const string TableName = "PortsBySwitch";

        /// <summary>
        /// Equals PortAssignedBySwitchAndSite.Fields with SiteGUID left off the end, so the first
        /// seven positions line up between the two arrays.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PortGroupGUID", "Port_Name", "Card_Type", "SwitchGUID", "Start_Option", "Bad"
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
        }
    }
}
