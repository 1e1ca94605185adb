using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXZone : Unique.Lib.Model.Display.CALTETIXZone
	{
		/// <summary>
		/// Stations assigned to this zone through CALTETIXStation.CALTETIXZoneGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "CALTETIXZoneGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
	}
}
