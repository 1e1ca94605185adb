/*
 * Decides whether two sync records are identical across eleven fields and returns false at the
 * first difference. The fields are the row GUID, the sync project, two state fields, a status, and
 * three references, each held in a plain form and a CAIRS form.
 */
namespace Unique.DTO.Table.SwitchHuntGroupMemberDataSyncHiPath
{
    public class Compare
    {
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

            // The plain and CAIRS forms of each reference are checked separately, so records that
            // agree on one form but not the other do not match.
            if (first.SwitchHuntGroupMemberHiPathGUID != second.SwitchHuntGroupMemberHiPathGUID)
                return false;

            if (first.SwitchHuntGroupMemberHiPathGUIDCAIRS != second.SwitchHuntGroupMemberHiPathGUIDCAIRS)
                return false;

            if (first.SwitchHuntGroupGUID != second.SwitchHuntGroupGUID)
                return false;

            if (first.SwitchHuntGroupGUIDCAIRS != second.SwitchHuntGroupGUIDCAIRS)
                return false;

            if (first.DirectoryLineGUID != second.DirectoryLineGUID)
                return false;

            if (first.DirectoryLineGUIDCAIRS != second.DirectoryLineGUIDCAIRS)
                return false;

            return true;
        }
    }
}
