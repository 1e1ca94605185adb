using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXAddressStation : Unique.Lib.Model.Display.CALTETIXAddressStation
	{
	}
}
