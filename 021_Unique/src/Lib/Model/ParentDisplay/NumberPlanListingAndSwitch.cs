using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanListingAndSwitch : Unique.Lib.Model.Display.NumberPlanListingAndSwitch
	{
	}
}
