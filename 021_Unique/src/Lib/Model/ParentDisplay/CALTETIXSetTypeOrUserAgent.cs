using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXSetTypeOrUserAgent : Unique.Lib.Model.Display.CALTETIXSetTypeOrUserAgent
	{
	}
}
