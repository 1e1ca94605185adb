using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationActiveConfigFile : Unique.Lib.Model.Display.CALTETIXStationActiveConfigFile
	{
	}
}
