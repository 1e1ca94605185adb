/*
 * Decides whether two SwitchSyncProject row objects hold identical values by checking every
 * property declared on DTOBasic in order.
 */
using System;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncProject
{

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Returns false at the first difference, and both arguments must be non-null. A null
			// ScriptGUID or SingleRecordSync equals only another null, and ProjectName and
			// Description are compared by string content.
			if (first.GUID != second.GUID) return false;
			if (first.ProjectName != second.ProjectName) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.SwitchType != second.SwitchType) return false;
			if (first.ScriptGUID != second.ScriptGUID) return false;
			if (first.Action != second.Action) return false;
			if (first.AutoUpdate != second.AutoUpdate) return false;
			if (first.SingleRecordSync != second.SingleRecordSync) return false;
			if (first.Description != second.Description) return false;
			if (first.ComparisonType != second.ComparisonType) return false;
			if (first.EndOfLineCharacters != second.EndOfLineCharacters) return false;
			if (first.UseAdvancedSyncOptions != second.UseAdvancedSyncOptions) return false;
			return true;
		}
	}
}
