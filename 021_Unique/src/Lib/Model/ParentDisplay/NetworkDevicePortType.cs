/*
 * Gathers the records that refer to this port type: adapter types by media or WAN port type,
 * ports, device types through four default-port-type columns, and connection types. Where one
 * table refers to it through several columns, each column gets its own collection. The first
 * collection per table has no suffix, and the others carry the column's name in the property name.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDevicePortType : Unique.Lib.Model.Display.NetworkDevicePortType
	{
		/// <summary>
		/// This unsuffixed collection is the one matched on MediaTypeGUID; the WAN port type list
		/// follows it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceAdapterType", TargetColumn = "MediaTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceAdapterType> NetworkDeviceAdapterTypeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceAdapterType", TargetColumn = "WANPortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceAdapterType> NetworkDeviceAdapterType_WANPortType_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevicePort", TargetColumn = "PortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDevicePort> NetworkDevicePortRecords { get; set; }
		/// <summary>
		/// Of the four NetworkDeviceType collections, this unsuffixed one joins on
		/// DefaultTrunkPortTypeGUID, and access, mixed and patch follow. One device type may
		/// therefore appear in several of them.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceType", TargetColumn = "DefaultTrunkPortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceType> NetworkDeviceTypeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceType", TargetColumn = "DefaultAccessPortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceType> NetworkDeviceType_DefaultAccessPortType_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceType", TargetColumn = "DefaultMixedPortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceType> NetworkDeviceType_DefaultMixedPortType_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceType", TargetColumn = "DefaultPatchPortTypeGUID")]
		[Ignore]
		public IEnumerable<NetworkDeviceType> NetworkDeviceType_DefaultPatchPortType_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionType", TargetColumn = "NetworkDevicePortTypeGUID")]
		[Ignore]
		public IEnumerable<ConnectionType> ConnectionTypeRecords { get; set; }
	}
}
