/*
 * Extends the Display billing-cycle plan model with three child collections: report header rows,
 * report sections and billed history.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingCyclePlan : Unique.Lib.Model.Display.BillingCyclePlan

{
	/// <summary>
	/// The two report-configuration tables join on IncludeForBillingCycleGUID, not on a column
	/// named after the plan.
	/// </summary>
	[ForeignKey(TargetTable = "BillingReportConfigurationHeaderRow", SourceColumn = "GUID", TargetColumn = "IncludeForBillingCycleGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingReportConfigurationHeaderRow> BillingReportConfigurationHeaderRowRecords { get; set; }

	[ForeignKey(TargetTable = "BillingReportConfigurationSection", SourceColumn = "GUID", TargetColumn = "IncludeForBillingCycleGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingReportConfigurationSection> BillingReportConfigurationSectionRecords { get; set; }

	/// <summary>
	/// This link alone joins on BillingCyclePlanGUID. BilledHistory is unqualified, so it binds by
	/// name lookup from this namespace.
	/// </summary>
	[ForeignKey(TargetTable = "BilledHistory", SourceColumn = "GUID", TargetColumn = "BillingCyclePlanGUID")]
	[Ignore]
	public IEnumerable<BilledHistory> BilledHistoryRecords { get; set; }

}
}
