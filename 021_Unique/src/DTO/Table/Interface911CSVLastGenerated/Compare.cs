/*
 * Compares two rows field by field and returns false at the first difference. It returns true only
 * when the keys, the function code and all twenty CSV columns agree.
 */
namespace Unique.DTO.Table.Interface911CSVLastGenerated
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// A null first or second row throws here, before any other check.
			if (first.GUID != second.GUID) return false;
			if (first.Interface911GUID != second.Interface911GUID) return false;
			if (first.DirectoryLineGUID != second.DirectoryLineGUID) return false;
			// String != compares by value, ordinal and case-sensitive. Null equals null, but null
			// and "" differ, so "" in one row and null in the other counts as a mismatch.
			if (first.FunctionCode != second.FunctionCode) return false;
			if (first.CSV01 != second.CSV01) return false;
			if (first.CSV02 != second.CSV02) return false;
			if (first.CSV03 != second.CSV03) return false;
			if (first.CSV04 != second.CSV04) return false;
			if (first.CSV05 != second.CSV05) return false;
			if (first.CSV06 != second.CSV06) return false;
			if (first.CSV07 != second.CSV07) return false;
			if (first.CSV08 != second.CSV08) return false;
			if (first.CSV09 != second.CSV09) return false;
			if (first.CSV10 != second.CSV10) return false;
			if (first.CSV11 != second.CSV11) return false;
			if (first.CSV12 != second.CSV12) return false;
			if (first.CSV13 != second.CSV13) return false;
			if (first.CSV14 != second.CSV14) return false;
			if (first.CSV15 != second.CSV15) return false;
			if (first.CSV16 != second.CSV16) return false;
			if (first.CSV17 != second.CSV17) return false;
			if (first.CSV18 != second.CSV18) return false;
			if (first.CSV19 != second.CSV19) return false;
			if (first.CSV20 != second.CSV20) return false;
			return true;
		}
	}
}
