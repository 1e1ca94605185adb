/*
 * Extends Display.DynamicBillingCustomReportMain with file info and section collections. Both link
 * its GUID to a DynamicBillingCustomReportMainGUID column, and both are marked Ignore and null
 * until assigned.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DynamicBillingCustomReportMain : Display.DynamicBillingCustomReportMain
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DynamicBillingCustomReportFileInfo", TargetColumn = "DynamicBillingCustomReportMainGUID")]
		[Ignore]
		public IEnumerable<Display.DynamicBillingCustomReportFileInfo> DynamicBillingCustomReportFileInfoRecords { get; set; }

		/// <summary>
		/// The sections use the ParentDisplay section type, which carries its own element
		/// collection. A report therefore nests three levels: main, sections, then elements.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DynamicBillingCustomReportSection", TargetColumn = "DynamicBillingCustomReportMainGUID")]
		[Ignore]
		public IEnumerable<DynamicBillingCustomReportSection> DynamicBillingCustomReportSectionRecords { get; set; }


		public DynamicBillingCustomReportMain()
		{
		}
	}
}
