using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXSwitchLineParameter : Unique.Lib.Model.Display.CALTETIXSwitchLineParameter
	{
	}
}
