using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXUserAddress : Unique.Lib.Model.Display.CALTETIXUserAddress
	{
	}
}
