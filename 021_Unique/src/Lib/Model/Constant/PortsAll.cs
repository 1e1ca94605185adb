/*
 * Names the PortsAll table and the four columns it exposes, a column set as small as
 * PortBySiteAndSwitch.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortsAll
    {
        public const string TableName = "PortsAll";

        /// <summary>
        /// Four names, ordered as in Field.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "SwitchGUID", "Port_Name", "Card_Type"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
        }
    }
}
