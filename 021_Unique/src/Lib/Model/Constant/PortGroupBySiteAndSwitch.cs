/*
 * Holds the PortGroupBySiteAndSwitch table name and seven column names.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortGroupBySiteAndSwitch
    {
        public const string TableName = "PortGroupBySiteAndSwitch";

        /// <summary>
        /// Adds Card_Type and Multi_Mode_Service_Type to the PortGroup columns and drops
        /// Port_Range_Mask; the order also differs from PortGroup.Fields, so positions in the two
        /// arrays do not line up.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "Port_Group_Name", "SwitchGUID", "Description", "Card_Type", "Multi_Mode_Service_Type", "SiteGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Port_Group_Name = "Port_Group_Name";
            public const string SwitchGUID = "SwitchGUID";
            public const string Description = "Description";
            public const string Card_Type = "Card_Type";
            public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
            public const string SiteGUID = "SiteGUID";
        }
    }
}
