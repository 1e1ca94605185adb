/*
 * Checks whether two PhoneBookSection records match by comparing all six properties in order,
 * returning false at the first difference.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PhoneBookSection
{
    public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Both arguments must be non-null, and string properties compare by ordinal,
			// case-sensitive value.
			if (first.GUID != second.GUID) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			if (first.PhoneBookSectionCode != second.PhoneBookSectionCode) return false;
			if (first.PhoneBookSectionName != second.PhoneBookSectionName) return false;
			if (first.SortOrder != second.SortOrder) return false;
			if (first.NewPage != second.NewPage) return false;

			return true;
		}
	}
}
