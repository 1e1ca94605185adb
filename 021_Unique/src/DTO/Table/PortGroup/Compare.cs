/*
 * Tells whether two PortGroup records match by comparing all six properties in order and returning
 * false at the first difference. The nullable SiteGUID matches only null with null or two equal
 * values.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PortGroup
{
    public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			if (first.PortGroupName != second.PortGroupName) return false;
			if (first.Description != second.Description) return false;
			if (first.PortRangeMask != second.PortRangeMask) return false;

			return true;
		}
	}
}
