using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanAlternateRangeListing : Unique.Lib.Model.Display.NumberPlanAlternateRangeListing
	{
	}
}
