/*
 * Holds the table name and eight field names for speed dial BLF entries, as the ordered Fields
 * array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoSpeedDialBlf
    {
        public const string TableName = "CiscoSpeedDialBlf";
        /// <summary>
        /// Holds eight entries in Field order. Destination sits between ASCII_Label and
        /// SwitchIndex, so the positions of the last two columns differ from CiscoSpeedDial.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "StandardButtonGUID", "Directory_Number", "Label", "ASCII_Label", "Destination", "SwitchIndex", "Unassigned" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardButtonGUID = "StandardButtonGUID";
            /// <summary>
            /// Uses Directory_Number where CiscoSpeedDial uses Speed_Dial_Number.
            /// </summary>
            public const string Directory_Number = "Directory_Number";
            public const string Label = "Label";
            public const string ASCII_Label = "ASCII_Label";
            public const string Destination = "Destination";
            public const string SwitchIndex = "SwitchIndex";
            public const string Unassigned = "Unassigned";
        }
    }
}
