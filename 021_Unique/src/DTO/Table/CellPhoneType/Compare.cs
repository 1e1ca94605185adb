/*
 * IsMatch compares GUID and CellPhoneType and returns false at the first difference; the string
 * comparison is ordinal and case-sensitive.
 */
namespace Unique.DTO.Table.CellPhoneType
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.CellPhoneType != second.CellPhoneType) return false;
			return true;
		}
    } // Compare
} // namespace
