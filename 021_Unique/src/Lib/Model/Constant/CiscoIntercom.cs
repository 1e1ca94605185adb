/*
 * Holds the table name and twelve field names for intercom entries, as the ordered Fields array
 * and as matching Field constants. Its StandardButtonGUID, SwitchIndex and Unassigned columns
 * appear under the same names in CiscoSpeedDial and CiscoSpeedDialBlf.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoIntercom
    {
        public const string TableName = "CiscoIntercom";
        /// <summary>
        /// Holds the twelve names in the same order as the Field constants below. Keep both lists
        /// in step when a column changes.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "StandardButtonGUID", "Intercom_Number", "Alerting_Name", "ASCII_Alerting_Name", "Description", "Route_Partition", "Calling_Search_Space", "PresenceGroupGuid", "Auto_Answer", "SwitchIndex", "Unassigned" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardButtonGUID = "StandardButtonGUID";
            public const string Intercom_Number = "Intercom_Number";
            public const string Alerting_Name = "Alerting_Name";
            /// <summary>
            /// Stored as a separate column from Alerting_Name, so each one must be read or written
            /// on its own.
            /// </summary>
            public const string ASCII_Alerting_Name = "ASCII_Alerting_Name";
            public const string Description = "Description";
            public const string Route_Partition = "Route_Partition";
            public const string Calling_Search_Space = "Calling_Search_Space";
            /// <summary>
            /// Here the presence group is held as a Guid column. CiscoPresenceGroup keeps the
            /// Presence_Group text in its own table.
            /// </summary>
            public const string PresenceGroupGuid = "PresenceGroupGuid";
            public const string Auto_Answer = "Auto_Answer";
            public const string SwitchIndex = "SwitchIndex";
            public const string Unassigned = "Unassigned";
        }
    }
}
