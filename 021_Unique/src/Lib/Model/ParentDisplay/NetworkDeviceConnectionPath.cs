using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDeviceConnectionPath : Unique.Lib.Model.Display.NetworkDeviceConnectionPath
	{
	}
}
