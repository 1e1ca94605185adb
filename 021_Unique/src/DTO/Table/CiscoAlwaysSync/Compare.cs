

/*
 * Decides whether two rows of this table are identical by comparing the key, both linked GUIDs and
 * the delete flag, returning false at the first difference.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoAlwaysSync
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGuid != second.SwitchGuid) return false;
			if (first.CucmGuid != second.CucmGuid) return false;
			if (first.DeleteOnSyncSuccess != second.DeleteOnSyncSuccess) return false;
			
			return true;
		}
	}
}
