using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanRangeOverview : Unique.Lib.Model.Display.NumberPlanRangeOverview
	{
	}
}
