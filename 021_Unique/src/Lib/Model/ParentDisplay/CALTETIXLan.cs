using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXLan : Unique.Lib.Model.Display.CALTETIXLan
	{
		/// <summary>
		/// Devices whose CALTETIXLanGUID equals this GUID, typed as ParentDisplay CALTETIXDevice with their
		/// stations.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXDevice", TargetColumn = "CALTETIXLanGUID")]
		[Ignore]
		public IEnumerable<CALTETIXDevice> CALTETIXDeviceRecords { get; set; }
	}
}
