using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXAddressUser : Unique.Lib.Model.Display.CALTETIXAddressUser
	{
	}
}
