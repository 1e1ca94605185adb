/*
 * Reports whether two EmailTemplate records agree on all six mapped properties, stopping at the
 * first difference.
 */
namespace Unique.DTO.Table.EmailTemplate {
public class Compare {
	public static bool IsMatch(DTOBasic first, DTOBasic second) {
		if(first.GUID != second.GUID) {
			return false;
		}
		if(first.Event != second.Event) {
			return false;
		}
		if(first.Subject != second.Subject) {
			return false;
		}
		if(first.Body != second.Body) {
			return false;
		}
		if(first.Variables != second.Variables) {
			return false;
		}
		// Enabled is bool?, so null and false count as different.
		if(first.Enabled != second.Enabled) {
			return false;
		}
		return true;
	}
}
}
