using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NewWorkFlowComponent : Unique.Lib.Model.Display.NewWorkFlowComponent
	{
	}
}
