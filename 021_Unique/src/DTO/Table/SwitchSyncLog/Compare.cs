/*
 * Decides whether two SwitchSyncLog row objects hold identical values by comparing every property
 * declared on DTOBasic in turn.
 */
using System;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncLog
{

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Returns false at the first difference, and both arguments must be non-null. Nullable
			// members such as RequestID and SyncStatus match when both are null, and strings are
			// compared by content.
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.SwitchType != second.SwitchType) return false;
			if (first.SyncType != second.SyncType) return false;
			if (first.RequestID != second.RequestID) return false;
			if (first.SyncStatus != second.SyncStatus) return false;
			if (first.SyncDetails != second.SyncDetails) return false;
			// DateTime equality compares ticks only and ignores Kind.
			if (first.DateTime != second.DateTime) return false;
			if (first.RecordsOutofSync != second.RecordsOutofSync) return false;
			if (first.SyncProjectGUID != second.SyncProjectGUID) return false;
			if (first.SyncParameters != second.SyncParameters) return false;
			return true;
		}
	}
}
