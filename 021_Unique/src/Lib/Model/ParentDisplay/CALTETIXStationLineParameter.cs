using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationLineParameter : Unique.Lib.Model.Display.CALTETIXStationLineParameter
	{
	}
}
