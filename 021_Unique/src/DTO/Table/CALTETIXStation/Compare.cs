/*
 * Decides whether two CALTETIXStation rows hold identical values. It tests all thirteen DTOBasic
 * properties in turn and stops at the first difference.
 */
namespace Unique.DTO.Table.CALTETIXStation
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, because reading the first property of a null one
        /// throws. Strings compare by exact, case-sensitive value, so "Desk 1" and "desk 1" differ.
        /// Two nullable GUIDs that are both null count as equal, while null against a value does
        /// not.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CALTETIXDeviceGUID != second.CALTETIXDeviceGUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.CALTETIXStationName != second.CALTETIXStationName) return false;
            if (first.CALTETIXPort != second.CALTETIXPort) return false;
            if (first.CALTETIXProfileGUID != second.CALTETIXProfileGUID) return false;
            if (first.CALTETIXZoneGUID != second.CALTETIXZoneGUID) return false;
            if (first.CALTETIXPickupGroupGUID != second.CALTETIXPickupGroupGUID) return false;
            if (first.CALTETIXTelephonyAreaGUID != second.CALTETIXTelephonyAreaGUID) return false;
            if (first.CALTETIXStationInService != second.CALTETIXStationInService) return false;
            if (first.CALTETIXStationDropLoopCurrent != second.CALTETIXStationDropLoopCurrent) return false;
            if (first.CALTETIXStationStutterDialTone != second.CALTETIXStationStutterDialTone) return false;
            if (first.CALTETIXStationHotDeskEnabled != second.CALTETIXStationHotDeskEnabled) return false;

            return true;
        }
    }
}
