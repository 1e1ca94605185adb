/*
 * Names the PortImport table and its seven columns, both as single constants and as one ordered
 * list.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PortImport
    {
        public const string TableName = "PortImport";

        /// <summary>
        /// Has Status where the other port sets have Bad, and has no PortGroupGUID column.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "SwitchGUID", "Port_Name", "Card_Type", "Card_Name", "Start_Option", "Status"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Port_Name = "Port_Name";
            public const string Card_Type = "Card_Type";
            public const string Card_Name = "Card_Name";
            public const string Start_Option = "Start_Option";
            public const string Status = "Status";
        }
    }
}
