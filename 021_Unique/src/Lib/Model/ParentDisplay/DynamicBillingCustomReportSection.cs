/*
 * Extends Display.DynamicBillingCustomReportSection with its report elements, linked from its GUID
 * to DynamicBillingCustomReportSectionGUID. DynamicBillingCustomReportMain holds these sections as
 * the middle level of a report.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DynamicBillingCustomReportSection : Display.DynamicBillingCustomReportSection
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DynamicBillingCustomReportElement", TargetColumn = "DynamicBillingCustomReportSectionGUID")]
		[Ignore]
		public IEnumerable<Display.DynamicBillingCustomReportElement> DynamicBillingCustomReportElementRecords { get; set; }


		public DynamicBillingCustomReportSection()
		{
		}
	}
}
