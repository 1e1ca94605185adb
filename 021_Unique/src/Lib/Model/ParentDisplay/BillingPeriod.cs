/*
 * Extends the Display billing-period model with its period runs and its period emails, both joined
 * on BillingPeriodGUID.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriod : Unique.Lib.Model.Display.BillingPeriod

{
	/// <summary>
	/// BillingPeriodRun is unqualified, so it binds by name lookup from this namespace rather than
	/// naming the Display class.
	/// </summary>
	[ForeignKey(TargetTable = "BillingPeriodRun", SourceColumn = "GUID", TargetColumn = "BillingPeriodGUID")]
	[Ignore]
	public IEnumerable<BillingPeriodRun> BillingPeriodRunRecords { get; set; }

	[ForeignKey(TargetTable = "BillingPeriodEmail", SourceColumn = "GUID", TargetColumn = "BillingPeriodGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingPeriodEmail> BillingPeriodEmailRecords { get; set; }

}
}
