/*
 * Tests two job–account association rows for equality on the key, job GUID and account GUID,
 * stopping at the first difference.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PreventiveMaintenanceJobAccountAssoc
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
			if (first.AccountGuid != second.AccountGuid)
				return false;

			return true;
		}
	}
}
