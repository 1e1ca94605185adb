using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanSiteAssociation : Unique.Lib.Model.Display.NumberPlanSiteAssociation
	{
	}
}
