/*
 * Extends Display.CustomReportTemplateMain with three child collections, for rows, cells and
 * columns. Each collection is declared by a ForeignKey attribute that links this record's GUID to
 * the CustomReportTemplateGUID column of the child table.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomReportTemplateMain : Display.CustomReportTemplateMain
	{
		/// <summary>
		/// Marked Ignore, so it is no column of this record; it stays null until something assigns
		/// it, because the constructor sets nothing.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CustomReportTemplateRow", TargetColumn = "CustomReportTemplateGUID")]
		[Ignore]
		public IEnumerable<Display.CustomReportTemplateRow> CustomReportTemplateRowRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CustomReportTemplateCell", TargetColumn = "CustomReportTemplateGUID")]
		[Ignore]
		public IEnumerable<Display.CustomReportTemplateCell> CustomReportTemplateCellRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CustomReportTemplateColumn", TargetColumn = "CustomReportTemplateGUID")]
		[Ignore]
		public IEnumerable<Display.CustomReportTemplateColumn> CustomReportTemplateColumnRecords { get; set; }


		public CustomReportTemplateMain()
		{
		}
	}
}
