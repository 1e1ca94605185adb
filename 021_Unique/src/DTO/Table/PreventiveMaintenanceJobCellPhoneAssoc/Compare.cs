/*
 * Tests two job–cell-phone association rows for equality on the key, job GUID and cell phone GUID,
 * stopping at the first difference.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PreventiveMaintenanceJobCellPhoneAssoc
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
			if (first.CellPhoneGuid != second.CellPhoneGuid)
				return false;

			return true;
		}
	}
}
