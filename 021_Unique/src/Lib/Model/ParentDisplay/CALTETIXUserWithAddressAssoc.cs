using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXUserWithAddressAssoc : Unique.Lib.Model.Display.CALTETIXUserWithAddressAssoc
	{
	}
}
