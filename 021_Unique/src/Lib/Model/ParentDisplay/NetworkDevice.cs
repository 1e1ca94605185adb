/*
 * Adds two child collections to the network device display model, both joining this record's GUID
 * to a NetworkDeviceGUID column in the target table.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDevice : Unique.Lib.Model.Display.NetworkDevice
	{
		/// <summary>
		/// Ports come back as ParentDisplay NetworkDevicePort objects, which carry their own
		/// connection collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevicePort", TargetColumn = "NetworkDeviceGUID")]
		[Ignore]
		public IEnumerable<NetworkDevicePort> NetworkDevicePortRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentNetworkDeviceAssoc", TargetColumn = "NetworkDeviceGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentNetworkDeviceAssoc> BilledAssignmentNetworkDeviceAssocRecords { get; set; }
	}
}
