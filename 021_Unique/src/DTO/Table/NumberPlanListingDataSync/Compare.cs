/*
 * Decides whether two NumberPlanListingDataSync rows hold identical values by checking every
 * property of DTOBasic in turn and stopping at the first difference.
 */
namespace Unique.DTO.Table.NumberPlanListingDataSync
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since the first property read on a null one throws
        /// NullReferenceException; passing the same object twice returns true.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SyncProjectGUID != second.SyncProjectGUID)
                return false;
            if (first.ProcessingState != second.ProcessingState)
                return false;
            if (first.RecordState != second.RecordState)
                return false;
            if (first.Status != second.Status)
                return false;
            if (first.NumberPlanListingGUID != second.NumberPlanListingGUID)
                return false;
            if (first.NumberPlanListingGUIDCAIRS != second.NumberPlanListingGUIDCAIRS)
                return false;
            if (first.NumberPlanGUID != second.NumberPlanGUID)
                return false;
            if (first.NumberPlanGUIDCAIRS != second.NumberPlanGUIDCAIRS)
                return false;
            // String properties use ordinal, case-sensitive comparison and two nulls count as
            // equal; for nullable Guid, byte and DateTime a null matches only another null.
            if (first.DirectoryNumber != second.DirectoryNumber)
                return false;
            if (first.DirectoryNumberCAIRS != second.DirectoryNumberCAIRS)
                return false;
            if (first.NumberType != second.NumberType)
                return false;
            if (first.NumberTypeCAIRS != second.NumberTypeCAIRS)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.SwitchGUIDCAIRS != second.SwitchGUIDCAIRS)
                return false;
            // DateTime equality compares ticks only, so values that differ just in Kind still
            // match.
            if (first.DateLastDeleted != second.DateLastDeleted)
                return false;
            if (first.DateLastDeletedCAIRS != second.DateLastDeletedCAIRS)
                return false;

            return true;

        }

    }
}
