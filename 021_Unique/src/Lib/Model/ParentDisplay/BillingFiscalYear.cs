/*
 * Extends the Display fiscal-year model with billing accounts and billing periods, both joined on
 * FiscalYearGUID.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFiscalYear : Unique.Lib.Model.Display.BillingFiscalYear

{
	[ForeignKey(TargetTable = "BillingAccount", SourceColumn = "GUID", TargetColumn = "FiscalYearGUID")]
	[Ignore]
	public IEnumerable<BillingAccount> BillingAccountRecords { get; set; }

	/// <summary>
	/// The unqualified BillingPeriod resolves to the ParentDisplay.BillingPeriod class in this
	/// namespace, so each period can carry its own run and email collections.
	/// </summary>
	[ForeignKey(TargetTable = "BillingPeriod", SourceColumn = "GUID", TargetColumn = "FiscalYearGUID")]
	[Ignore]
	public IEnumerable<BillingPeriod> BillingPeriodRecords { get; set; }

}
}
