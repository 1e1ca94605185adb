using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationConfigFileHistory : Unique.Lib.Model.Display.CALTETIXStationConfigFileHistory
	{
	}
}
