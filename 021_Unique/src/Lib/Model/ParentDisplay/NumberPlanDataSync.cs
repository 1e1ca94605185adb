using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanDataSync : Unique.Lib.Model.Display.NumberPlanDataSync
	{
	}
}
