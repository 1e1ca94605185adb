/*
 * Returns true only when two pickup-group records have equal GUID, SwitchGUID and name; names
 * compare by string value, so two null names match.
 */
namespace Unique.DTO.Table.CALTETIXPickupGroup
{
	public class Compare{
		public static bool IsMatch (DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID)
				return false;
			else if (first.SwitchGUID != second.SwitchGUID)
				return false;
			else if (first.CALTETIXPickupGroupName != second.CALTETIXPickupGroupName)
				return false;
			else
				return true;
		}
	}
}
