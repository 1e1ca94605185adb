using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanListingDataSync : Unique.Lib.Model.Display.NumberPlanListingDataSync
	{
	}
}
