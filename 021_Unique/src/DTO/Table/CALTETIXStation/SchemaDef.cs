namespace Unique.DTO.Table.CALTETIXStation
{
    /// <summary>
    /// Names must equal the DTOBasic attributes and SchemaName strings. CALTETIX_Port lacks the Station
    /// prefix the other flag columns carry. Const values are compiled into callers.
    /// </summary>
    public class SchemaDef
    {
        public const string FdGUID = "GUID";
        public const string FdCALTETIXDeviceGUID = "CALTETIXDeviceGUID";
        public const string FdCALTETIXPickupGroupGUID = "CALTETIXPickupGroupGUID";
        public const string FdCALTETIXPort = "CALTETIX_Port";
        public const string FdCALTETIXProfileGUID = "CALTETIXProfileGUID";
        public const string FdCALTETIXStationDropLoopCurrent = "CALTETIX_Station_Drop_Loop_Current";
        public const string FdCALTETIXStationHotDeskEnabled = "CALTETIX_Station_Hot_Desk_Enabled";
        public const string FdCALTETIXStationInService = "CALTETIX_Station_In_Service";
        public const string FdCALTETIXStationName = "CALTETIX_Station_Name";
        public const string FdCALTETIXStationStutterDialTone = "CALTETIX_Station_Stutter_Dial_Tone";
        public const string FdCALTETIXTelephonyAreaGUID = "CALTETIXTelephonyAreaGUID";
        public const string FdCALTETIXZoneGUID = "CALTETIXZoneGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string TableOrViewName = "CALTETIXStation";
    }
}
