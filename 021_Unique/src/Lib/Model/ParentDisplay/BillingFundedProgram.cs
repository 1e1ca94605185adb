/*
 * Extends the Display funded-program model with account associations and imported call records,
 * both joined on this record's GUID.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFundedProgram : Unique.Lib.Model.Display.BillingFundedProgram

{
	/// <summary>
	/// The element type is unqualified and so resolves to
	/// ParentDisplay.BillingFundedProgramAccountAssoc, giving each association its own charge and
	/// call collections.
	/// </summary>
	[ForeignKey(TargetTable = "BillingFundedProgramAccountAssoc", SourceColumn = "GUID", TargetColumn = "FundedProgramGUID")]
	[Ignore]
	public IEnumerable<BillingFundedProgramAccountAssoc> BillingFundedProgramAccountAssocRecords { get; set; }

	[ForeignKey(TargetTable = "VendorImportedCallRecord", SourceColumn = "GUID", TargetColumn = "BillingFundedProgramGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }

}
}
