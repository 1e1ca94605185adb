/*
 * Names the PortGroup table and its six columns, which include a GUID plus a SwitchGUID and a
 * SiteGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortGroup
    {
        public const string TableName = "PortGroup";

        /// <summary>
        /// Six names in the same order as Field; PortGroupBySiteAndSwitch shares GUID, SwitchGUID,
        /// SiteGUID, Port_Group_Name and Description with this set.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "SwitchGUID", "SiteGUID", "Port_Group_Name", "Description", "Port_Range_Mask"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string SiteGUID = "SiteGUID";
            public const string Port_Group_Name = "Port_Group_Name";
            public const string Description = "Description";
            public const string Port_Range_Mask = "Port_Range_Mask";
        }
    }
}
