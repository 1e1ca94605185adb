/*
 * Extends the Display import-template model with its column mappings and failure-log rows.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFundedProgramImportTemplateMain : Unique.Lib.Model.Display.BillingFundedProgramImportTemplateMain

{
	/// <summary>
	/// Both links join this record's GUID to FundedProgramImportTemplateGUID, so a template's
	/// mappings and logged failures share one key column name.
	/// </summary>
	[ForeignKey(TargetTable = "BillingFundedProgramImportTemplateColumnMapping", SourceColumn = "GUID", TargetColumn = "FundedProgramImportTemplateGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingFundedProgramImportTemplateColumnMapping> BillingFundedProgramImportTemplateColumnMappingRecords { get; set; }

	[ForeignKey(TargetTable = "BillingFundedProgramImportTemplateFailureLog", SourceColumn = "GUID", TargetColumn = "FundedProgramImportTemplateGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingFundedProgramImportTemplateFailureLog> BillingFundedProgramImportTemplateFailureLogRecords { get; set; }

}
}
