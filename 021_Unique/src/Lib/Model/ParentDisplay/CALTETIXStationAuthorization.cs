using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationAuthorization : Unique.Lib.Model.Display.CALTETIXStationAuthorization
	{
	}
}
