using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanBySiteAndSwitch : Unique.Lib.Model.Display.NumberPlanBySiteAndSwitch
	{
	}
}
