/*
 * Extends Display.DisplaySystemReportGroup with its report fields, linked from its GUID to their
 * DisplaySystemReportGroupGUID column; the collection is marked Ignore and stays null until
 * assigned.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DisplaySystemReportGroup : Display.DisplaySystemReportGroup
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DisplaySystemReportField", TargetColumn = "DisplaySystemReportGroupGUID")]
		[Ignore]
		public IEnumerable<Display.DisplaySystemReportField> DisplaySystemReportFieldRecords { get; set; }


		public DisplaySystemReportGroup()
		{
		}
	}
}
