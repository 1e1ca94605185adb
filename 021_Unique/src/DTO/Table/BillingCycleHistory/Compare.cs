/*
 * Reports whether two BillingCycleHistory DTOBasic records agree on every mapped column, returning
 * false at the first mismatch. Neither argument may be null, because the first comparison reads a
 * property from each.
 */
using System.Collections.Generic;

namespace Unique.DTO.Table.BillingCycleHistory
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
			if (first.GUID != second.GUID) return false;
			// DateTime equality compares ticks only, so equal times with different Kind values
			// still match; nullable ActualStartTime matches only when both are null or both hold
			// equal times.
			if (first.RequestedStartTime != second.RequestedStartTime) return false;
			if (first.Status != second.Status) return false;
			if (first.AccountType != second.AccountType) return false;
			if (first.ActualStartTime != second.ActualStartTime) return false;
			if (first.StartType != second.StartType) return false;
			if (first.TotalAccountsProcessed != second.TotalAccountsProcessed) return false;
			if (first.TotalAccountsInCycle != second.TotalAccountsInCycle) return false;
			if (first.TotalUnassignedAccounts != second.TotalUnassignedAccounts) return false;
			if (first.TotalClosedOrSuspendedAccountsNotBilled != second.TotalClosedOrSuspendedAccountsNotBilled) return false;
			if (first.TotalAccountsAlreadyCurrent != second.TotalAccountsAlreadyCurrent) return false;
			if (first.TotalBillsSucceeded != second.TotalBillsSucceeded) return false;
			if (first.TotalBillsFailed != second.TotalBillsFailed) return false;
			if (first.TotalIncompleteBillsRolledBack != second.TotalIncompleteBillsRolledBack) return false;
			// PercentageCompleted is a nullable float, so NaN in both records counts as a
			// difference and the method returns false.
			if (first.PercentageCompleted != second.PercentageCompleted) return false;
			if (first.FailedOnAccount != second.FailedOnAccount) return false;
			return true;
		}
	}
}
