using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXPickupGroup : Unique.Lib.Model.Display.CALTETIXPickupGroup
	{
		/// <summary>
		/// Stations in this group, matched on CALTETIXStation.CALTETIXPickupGroupGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "CALTETIXPickupGroupGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
	}
}
