/*
 * Decides whether two CustomerCodeAccountAssoc records hold identical values by checking each of
 * the seven mapped properties.
 */
namespace Unique.DTO.Table.CustomerCodeAccountAssoc {
public class Compare {
	/// <summary>
	/// Stops at the first mismatch. BillingStartDate is compared raw, so a null start and 1 January
	/// 1900 count as different, even though IDateRange reads them alike.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second) {
		if(first.GUID != second.GUID) {
			return false;
		}
		if(first.CustomerCodeGUID != second.CustomerCodeGUID) {
			return false;
		}
		if(first.CustomerAccountStatus != second.CustomerAccountStatus) {
			return false;
		}
		if(first.BillingSequence != second.BillingSequence) {
			return false;
		}
		if(first.BillingAccountGUID != second.BillingAccountGUID) {
			return false;
		}
		if(first.BillingStartDate != second.BillingStartDate) {
			return false;
		}
		if(first.BillingEndDate != second.BillingEndDate) {
			return false;
		}
		return true;
	}
}
}
