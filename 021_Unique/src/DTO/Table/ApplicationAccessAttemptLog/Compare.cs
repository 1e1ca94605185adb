/*
 * Decides whether two ApplicationAccessAttemptLog rows hold equal values across all six mapped
 * properties, stopping at the first difference.
 */
namespace Unique.DTO.Table.ApplicationAccessAttemptLog
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ApplicationKey != second.ApplicationKey)
                return false;
            // DateTime inequality compares ticks only, so two times with equal ticks but different
            // Kind count as equal.
            if (first.AttemptDateandTime != second.AttemptDateandTime)
                return false;
            if (first.UserName != second.UserName)
                return false;
            if (first.Location != second.Location)
                return false;
            if (first.WasAttemptSuccessful != second.WasAttemptSuccessful)
                return false;
            return true;
        }
    }
}
