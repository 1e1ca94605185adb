/*
 * Extends the Display funded-account association model with two child collections, imported
 * charges and imported call records. Both join this record's GUID to a FundedAccountAssocGUID
 * column.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFundedProgramAccountAssoc : Unique.Lib.Model.Display.BillingFundedProgramAccountAssoc

{
	[ForeignKey(TargetTable = "VendorInvoiceImportedCharge", SourceColumn = "GUID", TargetColumn = "FundedAccountAssocGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportedCharge> VendorInvoiceImportedChargeRecords { get; set; }

	/// <summary>
	/// VendorImportedCallRecord is also reached from the program itself, through
	/// BillingFundedProgramGUID, so the same table sits at two levels of this tree.
	/// </summary>
	[ForeignKey(TargetTable = "VendorImportedCallRecord", SourceColumn = "GUID", TargetColumn = "FundedAccountAssocGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }

}
}
