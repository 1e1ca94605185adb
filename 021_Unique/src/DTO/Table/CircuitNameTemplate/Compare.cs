/*
 * IsMatch checks all seven mapped columns and stops at the first difference. The int fields
 * compare by value. CircuitNameLastNumberUsed is an int?, so two nulls match, but null against 0
 * does not.
 */
namespace Unique.DTO.Table.CircuitNameTemplate
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.CircuitName != second.CircuitName) return false;
			if (first.CircuitNamePrefix != second.CircuitNamePrefix) return false;
			if (first.CircuitNameStartingNumber != second.CircuitNameStartingNumber) return false;
			if (first.CircuitNameEndingNumber != second.CircuitNameEndingNumber) return false;
			if (first.CircuitNameSuffix != second.CircuitNameSuffix) return false;
			if (first.CircuitNameLastNumberUsed != second.CircuitNameLastNumberUsed) return false;
			return true;
		}
    } // Compare
} // namespace
