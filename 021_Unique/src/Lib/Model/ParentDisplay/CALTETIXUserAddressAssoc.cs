using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXUserAddressAssoc : Unique.Lib.Model.Display.CALTETIXUserAddressAssoc
	{
	}
}
