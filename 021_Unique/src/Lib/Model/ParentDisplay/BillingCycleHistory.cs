/*
 * Extends the Display billing-cycle history model with two child collections: its detail rows and
 * its failed-account rows.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingCycleHistory : Unique.Lib.Model.Display.BillingCycleHistory

{
	/// <summary>
	/// Both collections join this record's GUID to a BillingCycleHistoryGUID column, so a
	/// maintainer renaming that column must change both attributes.
	/// </summary>
	[ForeignKey(TargetTable = "BillingCycleHistoryDetail", SourceColumn = "GUID", TargetColumn = "BillingCycleHistoryGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingCycleHistoryDetail> BillingCycleHistoryDetailRecords { get; set; }

	[ForeignKey(TargetTable = "BillingCycleHistoryFailedAccount", SourceColumn = "GUID", TargetColumn = "BillingCycleHistoryGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingCycleHistoryFailedAccount> BillingCycleHistoryFailedAccountRecords { get; set; }

}
}
