

/*
 * Decides whether two cache rows are identical by comparing all four mapped columns in turn,
 * returning false at the first difference; times match on ticks alone, ignoring DateTime.Kind.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoAPICache
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.LastSyncTime != second.LastSyncTime) return false;
			if (first.JSONObjectData != second.JSONObjectData) return false;
			if (first.LastCompareTime != second.LastCompareTime) return false;
			
			return true;
		}
	}
}
