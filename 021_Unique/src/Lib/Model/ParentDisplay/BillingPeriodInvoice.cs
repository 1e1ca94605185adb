/*
 * Extends the Display period-invoice model with its import files, joined on
 * BillingPeriodVendorInvoiceGUID.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriodInvoice : Unique.Lib.Model.Display.BillingPeriodInvoice

{
	/// <summary>
	/// The element type is unqualified and resolves to
	/// ParentDisplay.BillingPeriodInvoiceImportFile, so each file can carry its own filter
	/// collection.
	/// </summary>
	[ForeignKey(TargetTable = "BillingPeriodInvoiceImportFile", SourceColumn = "GUID", TargetColumn = "BillingPeriodVendorInvoiceGUID")]
	[Ignore]
	public IEnumerable<BillingPeriodInvoiceImportFile> BillingPeriodInvoiceImportFileRecords { get; set; }

}
}
