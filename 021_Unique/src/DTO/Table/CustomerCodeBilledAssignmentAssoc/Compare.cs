/*
 * Decides whether two CustomerCodeBilledAssignmentAssoc records hold identical values by checking
 * all fourteen mapped properties one after another.
 */
namespace Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc {
public class Compare {
	/// <summary>
	/// Returns false at the first difference, and true only when every property agrees. A null
	/// argument throws NullReferenceException at the GUID check.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second) {
		if(first.GUID != second.GUID) {
			return false;
		}
		if(first.ChargeType != second.ChargeType) {
			return false;
		}
		// For the nullable GUIDs, null equals null and never equals a value, so a null SiteGUID
		// differs from Guid.Empty.
		if(first.SiteGUID != second.SiteGUID) {
			return false;
		}
		if(first.SubscriberGUID != second.SubscriberGUID) {
			return false;
		}
		if(first.OrganizationGUID != second.OrganizationGUID) {
			return false;
		}
		if(first.CustomerCodeGUID != second.CustomerCodeGUID) {
			return false;
		}
		if(first.BilledAssignmentGUID != second.BilledAssignmentGUID) {
			return false;
		}
		// The raw nullable dates are compared, not the IDateRange start. A null start and 1
		// January 1900 therefore differ here, although the range treats them alike.
		if(first.BillingStartDate != second.BillingStartDate) {
			return false;
		}
		if(first.BillingEndDate != second.BillingEndDate) {
			return false;
		}
		// Strings compare ordinally by value; null and the empty string are unequal.
		if(first.ConfiguredCustomerCodeMiscellaneous1 != second.ConfiguredCustomerCodeMiscellaneous1) {
			return false;
		}
		if(first.ConfiguredCustomerCodeMiscellaneous2 != second.ConfiguredCustomerCodeMiscellaneous2) {
			return false;
		}
		if(first.ConfiguredCustomerCodeMiscellaneous3 != second.ConfiguredCustomerCodeMiscellaneous3) {
			return false;
		}
		if(first.ConfiguredCustomerCodeMiscellaneous4 != second.ConfiguredCustomerCodeMiscellaneous4) {
			return false;
		}
		if(first.ConfiguredCustomerCodeMiscellaneous5 != second.ConfiguredCustomerCodeMiscellaneous5) {
			return false;
		}
		return true;
	}
}
}
