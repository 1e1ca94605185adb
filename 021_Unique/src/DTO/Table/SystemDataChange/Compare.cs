/*
 * Compares two SystemDataChange rows column by column. It reports a match only when every compared
 * value is equal and stops at the first mismatch.
 */
namespace Unique.DTO.Table.SystemDataChange
{
    using Unique.CoreBase.DTO;

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
    
            if (first.GUID != second.GUID)
                return false;
            if (first.SystemRecordReferenceGUID != second.SystemRecordReferenceGUID)
                return false;
            if (first.UserGUID != second.UserGUID)
                return false;
            // DateTime != compares ticks only, so two times with the same ticks but a different
            // Kind still count as equal.
            if (first.ActivityDateTime != second.ActivityDateTime)
                return false;
            if (first.ChangeType != second.ChangeType)
                return false;
            if (first.ChangeSource != second.ChangeSource)
                return false;
            if (first.ChangeStatus != second.ChangeStatus)
                return false;
            // Ignore RowVersion

            return true;
        }

    }
}
