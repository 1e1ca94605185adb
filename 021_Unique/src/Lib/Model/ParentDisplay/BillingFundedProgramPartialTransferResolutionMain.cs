/*
 * Extends the Display partial-transfer resolution header with its detail rows.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFundedProgramPartialTransferResolutionMain : Unique.Lib.Model.Display.BillingFundedProgramPartialTransferResolutionMain

{
	/// <summary>
	/// The detail rows are matched through TransferResolutionMainGUID, and the element type is the
	/// plain Display detail class.
	/// </summary>
	[ForeignKey(TargetTable = "BillingFundedProgramPartialTransferResolutionDetail", SourceColumn = "GUID", TargetColumn = "TransferResolutionMainGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingFundedProgramPartialTransferResolutionDetail> BillingFundedProgramPartialTransferResolutionDetailRecords { get; set; }

}
}
