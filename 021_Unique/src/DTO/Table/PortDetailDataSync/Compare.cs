/*
 * Decides whether two PortDetailDataSync records are equal field by field. It checks all 29 mapped
 * properties, including each CAIRS counterpart, and returns false at the first mismatch. Both
 * arguments must be non-null, because the first property read dereferences them.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.PortDetailDataSync
{
    public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.SyncProjectGUID != second.SyncProjectGUID) return false;
			if (first.ProcessingState != second.ProcessingState) return false;
			if (first.RecordState != second.RecordState) return false;
			if (first.Status != second.Status) return false;
			if (first.PortDetailGUID != second.PortDetailGUID) return false;
			// Nullable comparisons are lifted: two nulls count as equal, while null against any
			// value, Guid.Empty included, counts as different.
			if (first.PortDetailGUIDCAIRS != second.PortDetailGUIDCAIRS) return false;
			if (first.PortGroupGUID != second.PortGroupGUID) return false;
			if (first.PortGroupGUIDCAIRS != second.PortGroupGUIDCAIRS) return false;
			// String fields use the string equality operator, so comparison is ordinal and
			// case-sensitive, and null differs from an empty string.
			if (first.PortName != second.PortName) return false;
			if (first.PortNameCAIRS != second.PortNameCAIRS) return false;
			if (first.CardType != second.CardType) return false;
			if (first.CardTypeCAIRS != second.CardTypeCAIRS) return false;
			if (first.CardName != second.CardName) return false;
			if (first.CardNameCAIRS != second.CardNameCAIRS) return false;
			if (first.StartOption != second.StartOption) return false;
			if (first.StartOptionCAIRS != second.StartOptionCAIRS) return false;
			// For bool? fields, null and false are distinct, so a record whose Bad is null does
			// not match one whose Bad is false.
			if (first.Bad != second.Bad) return false;
			if (first.BadCAIRS != second.BadCAIRS) return false;
			if (first.MultiModeServiceType != second.MultiModeServiceType) return false;
			if (first.MultiModeServiceTypeCAIRS != second.MultiModeServiceTypeCAIRS) return false;
			if (first.Reusable != second.Reusable) return false;
			if (first.ReusableCAIRS != second.ReusableCAIRS) return false;
			if (first.DoNotSync != second.DoNotSync) return false;
			if (first.DoNotSyncCAIRS != second.DoNotSyncCAIRS) return false;
			if (first.Channel != second.Channel) return false;
			if (first.ChannelCAIRS != second.ChannelCAIRS) return false;
			if (first.Notes != second.Notes) return false;
			if (first.NotesCAIRS != second.NotesCAIRS) return false;

			return true;
		}
	}
}
