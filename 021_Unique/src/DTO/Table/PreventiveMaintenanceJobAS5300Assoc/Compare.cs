/*
 * Checks two AS5300 association rows for equality on the key and both linked GUIDs, returning
 * false at the first mismatch.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAS5300Assoc
{
	public class Compare
	{		
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Compare the PK first
			if (first.GUID != second.GUID)
				return false;
			if (first.PreventiveMaintenanceJobGUID != second.PreventiveMaintenanceJobGUID)
				return false;
			if (first.AS5300Guid != second.AS5300Guid)
				return false;

			return true;
		}
	}
}
