/*
 * IsMatch returns true only when both key columns, GUID and TransactionGUID, are equal; both
 * arguments must be non-null.
 */
namespace Unique.DTO.Table.CallUpdateLog
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.TransactionGUID != second.TransactionGUID) return false;
			return true;
		}
    } // Compare
} // namespace
