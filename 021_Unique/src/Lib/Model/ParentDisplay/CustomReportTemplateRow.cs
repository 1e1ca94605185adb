using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomReportTemplateRow : Display.CustomReportTemplateRow
	{
		/// <summary>
		/// Explicit parameterless constructor, unaffected by other partial constructors.
		/// </summary>
		public CustomReportTemplateRow()
		{
		}
	}
}
