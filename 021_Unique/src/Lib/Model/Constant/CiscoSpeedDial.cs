/*
 * Holds the table name and seven field names for speed dial entries, as the ordered Fields array
 * and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoSpeedDial
    {
        public const string TableName = "CiscoSpeedDial";
        /// <summary>
        /// Holds seven entries in Field order. Compared with CiscoSpeedDialBlf, it has
        /// Speed_Dial_Number instead of Directory_Number and no Destination column.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "StandardButtonGUID", "Speed_Dial_Number", "Label", "ASCII_Label", "SwitchIndex", "Unassigned" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardButtonGUID = "StandardButtonGUID";
            public const string Speed_Dial_Number = "Speed_Dial_Number";
            public const string Label = "Label";
            /// <summary>
            /// Kept as a separate column from Label, the same pairing used in CiscoSpeedDialBlf.
            /// </summary>
            public const string ASCII_Label = "ASCII_Label";
            public const string SwitchIndex = "SwitchIndex";
            public const string Unassigned = "Unassigned";
        }
    }
}
