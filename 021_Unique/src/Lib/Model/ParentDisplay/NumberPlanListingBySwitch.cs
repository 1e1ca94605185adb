using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanListingBySwitch : Unique.Lib.Model.Display.NumberPlanListingBySwitch
	{
	}
}
