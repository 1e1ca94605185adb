namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// The table name is plural ("CALTETIXAddressStations"). Its columns are those of CALTETIXStation, with
    /// GUID named CALTETIXStationGUID and a CALTETIXAddressGUID column added.
    /// </summary>
    public static class CALTETIXAddressStation
    {
        public const string TableName = "CALTETIXAddressStations";

        /// <summary>
        /// 14 names. A column added to CALTETIXStation does not appear here unless it is also added to
        /// this list and to Field.
        /// </summary>
        public static readonly string[] Fields = new string[] { "CALTETIXStationGUID", "CALTETIXAddressGUID", "CALTETIXDeviceGUID", "SwitchGUID", "CALTETIX_Station_Name", "CALTETIX_Port", "CALTETIXProfileGUID", "CALTETIXZoneGUID", "CALTETIXPickupGroupGUID", "CALTETIXTelephonyAreaGUID", "CALTETIX_Station_In_Service", "CALTETIX_Station_Drop_Loop_Current", "CALTETIX_Station_Stutter_Dial_Tone", "CALTETIX_Station_Hot_Desk_Enabled" };

        public static class Field
        {
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
            public const string CALTETIXDeviceGUID = "CALTETIXDeviceGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIX_Station_Name = "CALTETIX_Station_Name";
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
