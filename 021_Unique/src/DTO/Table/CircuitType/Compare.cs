/*
 * IsMatch returns true only when GUID and CircuitType are both equal; both arguments must be
 * non-null.
 */
namespace Unique.DTO.Table.CircuitType
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.CircuitType != second.CircuitType) return false;
			return true;
		}
    } // Compare
} // namespace
