/*
 * Decides whether two BillingAccountFunding DTOBasic records hold the same values by checking each
 * mapped column in turn and stopping at the first difference. Both arguments must be non-null,
 * since the first comparison reads a property from each.
 */
using System.Collections.Generic;

namespace Unique.DTO.Table.BillingAccountFunding
{
	/// <summary>
	/// Custom data comparer, return false if any field do not match
	/// </summary>
	public class Compare
	{
		/// <summary>
		/// Comparer methods
		/// </summary>
		/// <param name="first"></param>
		/// <param name="second"></param>
		/// <returns>True if all are matched, else false</returns>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// GUID and the nullable Guid fields below use lifted equality: two nulls match, but
			// null against any value does not.
			if (first.GUID != second.GUID) return false;
			if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if (first.BilledHistoryGUID != second.BilledHistoryGUID) return false;
			if (first.UserGuid != second.UserGuid) return false;
			if (first.PaymentTypeGUID != second.PaymentTypeGUID) return false;
			if (first.PaymentMethodGUID != second.PaymentMethodGUID) return false;
			if (first.PaymentLocationGUID != second.PaymentLocationGUID) return false;
			// String comparison is ordinal and case-sensitive, so "A1" and "a1" differ; two null
			// strings match.
			if (first.ReceiptNumber != second.ReceiptNumber) return false;
			if (first.ReceivedDate != second.ReceivedDate) return false;
			if (first.AmountDue != second.AmountDue) return false;
			if (first.AmountSubmitted != second.AmountSubmitted) return false;
			if (first.ChangeGiven != second.ChangeGiven) return false;
			if (first.NetPayment != second.NetPayment) return false;
			if (first.CheckNumber != second.CheckNumber) return false;
			if (first.CheckStatus != second.CheckStatus) return false;
			if (first.FiscalYear != second.FiscalYear) return false;
			if (first.Note != second.Note) return false;
			return true;
		}
	}
}
