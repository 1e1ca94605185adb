/*
 * Decides whether two CiscoSpeedDialBlf records hold identical values by checking all eight mapped
 * properties in turn.
 */
namespace Unique.DTO.Table.CiscoSpeedDialBlf {
public class Compare {
	/// <summary>
	/// Returns false at the first difference. Strings compare by value and ordinally, and two null
	/// SwitchIndex values count as equal. A null argument throws NullReferenceException at the GUID
	/// check.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second) {
		if(first.GUID != second.GUID) {
			return false;
		}
		if(first.StandardButtonGUID != second.StandardButtonGUID) {
			return false;
		}
		if(first.DirectoryNumber != second.DirectoryNumber) {
			return false;
		}
		if(first.Label != second.Label) {
			return false;
		}
		if(first.ASCIILabel != second.ASCIILabel) {
			return false;
		}
		if(first.Destination != second.Destination) {
			return false;
		}
		if(first.SwitchIndex != second.SwitchIndex) {
			return false;
		}
		if(first.Unassigned != second.Unassigned) {
			return false;
		}
		return true;
	}
}
}
