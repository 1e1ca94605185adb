using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXDevice : Unique.Lib.Model.Display.CALTETIXDevice
	{
		/// <summary>
		/// Typed as the ParentDisplay CALTETIXStation, so each loaded station carries its own child
		/// collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "CALTETIXDeviceGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
	}
}
