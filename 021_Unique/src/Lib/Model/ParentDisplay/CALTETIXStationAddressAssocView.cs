using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStationAddressAssocView : Unique.Lib.Model.Display.CALTETIXStationAddressAssocView
	{
	}
}
