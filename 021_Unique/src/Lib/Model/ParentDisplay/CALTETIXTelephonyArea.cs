using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXTelephonyArea : Unique.Lib.Model.Display.CALTETIXTelephonyArea
	{
		/// <summary>
		/// Stations whose CALTETIXTelephonyAreaGUID equals this GUID. The property stays null until the
		/// data layer fills it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "CALTETIXTelephonyAreaGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
	}
}
