/*
 * Extends the Display invoice import-file model with the filters associated with each file.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriodInvoiceImportFile : Unique.Lib.Model.Display.BillingPeriodInvoiceImportFile

{
	/// <summary>
	/// The table name is plural while the element type is singular. The join runs from this file's
	/// GUID to BillingPeriodInvoiceImportFileGUID.
	/// </summary>
	[ForeignKey(TargetTable = "BillingPeriodInvoiceImportFileAssociatedFilters", SourceColumn = "GUID", TargetColumn = "BillingPeriodInvoiceImportFileGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingPeriodInvoiceImportFileAssociatedFilter> BillingPeriodInvoiceImportFileAssociatedFilterRecords { get; set; }

}
}
