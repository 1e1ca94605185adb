using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXConfigFile : Unique.Lib.Model.Display.CALTETIXConfigFile
	{
		/// <summary>
		/// History rows whose CALTETIXConfigFileGUID matches this GUID. The property stays null until
		/// the data layer assigns it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationConfigFileHistory", TargetColumn = "CALTETIXConfigFileGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationConfigFileHistory> CALTETIXStationConfigFileHistoryRecords { get; set; }
	}
}
