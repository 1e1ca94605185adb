namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Names the PortBySiteAndSwitch table and its four columns: a GUID, the port name, and the
    /// switch and site GUIDs.
    /// </summary>
    public static class PortBySiteAndSwitch
    {
        public const string TableName = "PortBySiteAndSwitch";

        /// <summary>
        /// Holds the names in the same order as the Field constants below.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "Port_Name", "SwitchGUID", "SiteGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Port_Name = "Port_Name";
            public const string SwitchGUID = "SwitchGUID";
            public const string SiteGUID = "SiteGUID";
        }
    }
}
