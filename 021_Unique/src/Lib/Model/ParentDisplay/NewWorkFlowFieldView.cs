using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NewWorkFlowFieldView : Unique.Lib.Model.Display.NewWorkFlowFieldView
	{
	}
}
