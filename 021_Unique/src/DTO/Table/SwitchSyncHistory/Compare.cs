/*
 * Decides whether two SwitchSyncHistory row objects hold identical values by comparing every
 * property declared on DTOBasic, one at a time.
 */
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncHistory
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Returns false at the first differing property, and both arguments must be non-null.
			// Two null EndDate values count as equal, and StatusMessage is compared by string
			// content.
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.StartDate != second.StartDate) return false;
			if (first.EndDate != second.EndDate) return false;
			if (first.StatusValue != second.StatusValue) return false;
			if (first.StatusMessage != second.StatusMessage) return false;
			if (first.SyncScope != second.SyncScope) return false;
			if (first.SyncLocalChanges != second.SyncLocalChanges) return false;
			if (first.SyncSwitchChanges != second.SyncSwitchChanges) return false;
			return true;
		}
	}
}
