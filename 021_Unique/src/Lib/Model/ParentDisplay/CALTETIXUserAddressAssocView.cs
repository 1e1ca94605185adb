using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXUserAddressAssocView : Unique.Lib.Model.Display.CALTETIXUserAddressAssocView
	{
	}
}
