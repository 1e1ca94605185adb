/*
 * Decides whether two SwitchSyncScheduleMain rows hold the same values by checking each mapped
 * column in turn and returning false at the first difference.
 */
namespace Unique.DTO.Table.SwitchSyncScheduleMain
{
    using Unique.CoreBase.DTO;

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
    
            if (first.GUID != second.GUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.SyncSchedule != second.SyncSchedule)
                return false;
            if (first.SyncOnDemand != second.SyncOnDemand)
                return false;
            if (first.SyncLocalChange != second.SyncLocalChange)
                return false;
            if (first.SyncSwitchChange != second.SyncSwitchChange)
                return false;
            // String != compares text by value, so two nulls match, but null and an empty string
            // do not.
            if (first.Description != second.Description)
                return false;

            return true;
        }

    }
}
