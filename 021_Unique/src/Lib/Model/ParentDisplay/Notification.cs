using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class Notification : Unique.Lib.Model.Display.Notification
	{
	}
}
