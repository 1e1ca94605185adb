/*
 * Adds the devices of this type, matched on NetworkDevice.DeviceTypeGUID and typed as
 * ParentDisplay NetworkDevice with their port and assignment collections.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDeviceType : Unique.Lib.Model.Display.NetworkDeviceType
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevice", TargetColumn = "DeviceTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDevice> NetworkDeviceRecords { get; set; }
	}
}
