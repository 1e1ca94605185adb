/*
 * Names the CALTETIXLan table and its seven columns; Fields and the nested Field constants hold
 * the same names in the same order and are edited separately.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Keyed by GUID. CALTETIXDevice carries a CALTETIXLanGUID column.
    /// </summary>
    public static class CALTETIXLan
    {
        public const string TableName = "CALTETIXLan";

        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIX_LAN_Name", "CALTETIX_LAN_Is_Default", "CALTETIX_LAN_PSTN_Failover", "CALTETIX_LAN_Inter_LAN_Calls", "CALTETIX_LAN_Public" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// The column names spell LAN in capitals, while the table name and the CALTETIXLanGUID
            /// column in CALTETIXDevice use Lan.
            /// </summary>
            public const string CALTETIX_LAN_Name = "CALTETIX_LAN_Name";
            public const string CALTETIX_LAN_Is_Default = "CALTETIX_LAN_Is_Default";
            public const string CALTETIX_LAN_PSTN_Failover = "CALTETIX_LAN_PSTN_Failover";
            public const string CALTETIX_LAN_Inter_LAN_Calls = "CALTETIX_LAN_Inter_LAN_Calls";
            public const string CALTETIX_LAN_Public = "CALTETIX_LAN_Public";
        }
    }
}
