/*
 * Field-by-field equality test for two CESMonitor rows. IsMatch returns false at the first
 * differing column and true when all five agree. Neither argument may be null.
 */
namespace Unique.DTO.Table.CESMonitor
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.LastCheckInDate != second.LastCheckInDate) return false;
			if (first.ComputerName != second.ComputerName) return false;
			if (first.CESVersion != second.CESVersion) return false;
			if (first.AdditionalInformation != second.AdditionalInformation) return false;
			return true;
		}
    } // Compare
} // namespace
