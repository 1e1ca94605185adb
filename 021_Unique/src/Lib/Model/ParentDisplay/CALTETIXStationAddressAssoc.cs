using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationAddressAssoc : Unique.Lib.Model.Display.CALTETIXStationAddressAssoc
	{
	}
}
