/*
 * Reuses the Display import-template column mapping model, adding only the class attributes.
 */
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingFundedProgramImportTemplateColumnMapping : Unique.Lib.Model.Display.BillingFundedProgramImportTemplateColumnMapping

{
}
}
