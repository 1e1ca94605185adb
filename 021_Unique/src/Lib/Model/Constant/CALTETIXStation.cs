/*
 * Names the CALTETIXStation table and its 13 columns; Fields and the Field constants list them in
 * the same order and change only together, by hand.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Keyed by GUID. CALTETIXAddressStation repeats these columns with GUID renamed to CALTETIXStationGUID,
    /// so the two lists have to be edited separately.
    /// </summary>
    public static class CALTETIXStation
    {
        public const string TableName = "CALTETIXStation";

        /// <summary>
        /// Index positions differ from CALTETIXAddressStation. Here Fields[1] is
        /// CALTETIXDeviceGUID, but that list puts CALTETIXAddressGUID at index 1 and shifts every
        /// later column by one, so code sharing an index between the two tables reads a different
        /// column.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXDeviceGUID", "SwitchGUID", "CALTETIX_Station_Name", "CALTETIX_Port", "CALTETIXProfileGUID", "CALTETIXZoneGUID", "CALTETIXPickupGroupGUID", "CALTETIXTelephonyAreaGUID", "CALTETIX_Station_In_Service", "CALTETIX_Station_Drop_Loop_Current", "CALTETIX_Station_Stutter_Dial_Tone", "CALTETIX_Station_Hot_Desk_Enabled" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXDeviceGUID = "CALTETIXDeviceGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIX_Station_Name = "CALTETIX_Station_Name";
            /// <summary>
            /// CALTETIX_Port lacks the Station_ part that the other station columns carry.
            /// </summary>
            public const string CALTETIX_Port = "CALTETIX_Port";
            public const string CALTETIXProfileGUID = "CALTETIXProfileGUID";
            public const string CALTETIXZoneGUID = "CALTETIXZoneGUID";
            public const string CALTETIXPickupGroupGUID = "CALTETIXPickupGroupGUID";
            public const string CALTETIXTelephonyAreaGUID = "CALTETIXTelephonyAreaGUID";
            public const string CALTETIX_Station_In_Service = "CALTETIX_Station_In_Service";
            public const string CALTETIX_Station_Drop_Loop_Current = "CALTETIX_Station_Drop_Loop_Current";
            public const string CALTETIX_Station_Stutter_Dial_Tone = "CALTETIX_Station_Stutter_Dial_Tone";
            public const string CALTETIX_Station_Hot_Desk_Enabled = "CALTETIX_Station_Hot_Desk_Enabled";
        }
    }
}
