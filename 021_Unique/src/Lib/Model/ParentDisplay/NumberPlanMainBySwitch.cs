using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanMainBySwitch : Unique.Lib.Model.Display.NumberPlanMainBySwitch
	{
	}
}
