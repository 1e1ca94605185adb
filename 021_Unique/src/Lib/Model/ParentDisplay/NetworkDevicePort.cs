/*
 * Links a port to the connections that use it as trunk port or as access port, held in two
 * collections over the same table. Cross ports are linked through NetworkDevicePortGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDevicePort : Unique.Lib.Model.Display.NetworkDevicePort
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnection", TargetColumn = "TrunkPortGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceConnection> NetworkDeviceConnectionRecords { get; set; }
		/// <summary>
		/// Joined on AccessPortGUID, while NetworkDeviceConnectionRecords joins on TrunkPortGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnection", TargetColumn = "AccessPortGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceConnection> NetworkDeviceConnection_AccessPort_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePort", TargetColumn = "NetworkDevicePortGUID")]
		[Ignore]
		public IEnumerable<CrossNetworkDevicePort> CrossNetworkDevicePortRecords { get; set; }
	}
}
