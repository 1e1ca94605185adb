/*
 * Lists the connections and cross ports that use this adapter type. Each of those tables refers to
 * an adapter type through two separate columns, so each table gets two collections.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDeviceAdapterType : Unique.Lib.Model.Display.NetworkDeviceAdapterType
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnection", TargetColumn = "TrunkAdapterTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceConnection> NetworkDeviceConnectionRecords { get; set; }
		/// <summary>
		/// Reads the same table as NetworkDeviceConnectionRecords but matches on
		/// AccessAdapterTypeGUID instead of TrunkAdapterTypeGUID, so one connection can appear in
		/// both lists.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnection", TargetColumn = "AccessAdapterTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceConnection> NetworkDeviceConnection_AccessAdapterType_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePort", TargetColumn = "JackAdapterTypeGUID")]
		[Ignore]
		public IEnumerable<CrossNetworkDevicePort> CrossNetworkDevicePortRecords { get; set; }
		/// <summary>
		/// Counterpart of CrossNetworkDevicePortRecords, joined on AccessAdapterTypeGUID rather
		/// than JackAdapterTypeGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePort", TargetColumn = "AccessAdapterTypeGUID")]
		[Ignore]
		public IEnumerable<CrossNetworkDevicePort> CrossNetworkDevicePort_AccessAdapterType_Records { get; set; }
	}
}
