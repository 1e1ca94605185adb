/*
 * Adds a connection's path rows, matched where
 * NetworkDeviceConnectionPath.NetworkDeviceConnectionGUID equals this GUID, and typed with the
 * Display class rather than ParentDisplay.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NetworkDeviceConnection : Unique.Lib.Model.Display.NetworkDeviceConnection
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnectionPath", TargetColumn = "NetworkDeviceConnectionGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NetworkDeviceConnectionPath> NetworkDeviceConnectionPathRecords { get; set; }
	}
}
