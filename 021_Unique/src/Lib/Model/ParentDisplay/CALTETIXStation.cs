using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXStation : Unique.Lib.Model.Display.CALTETIXStation
	{
		/// <summary>
		/// Every child collection here joins this GUID to a column named CALTETIXStationGUID in the
		/// target table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationAddressAssoc", TargetColumn = "CALTETIXStationGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationAddressAssoc> CALTETIXStationAddressAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationAuthorization", TargetColumn = "CALTETIXStationGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationAuthorization> CALTETIXStationAuthorizationRecords { get; set; }
		/// <summary>
		/// CALTETIXConfigFile.CALTETIXStationConfigFileHistoryRecords reads the same table but joins on
		/// CALTETIXConfigFileGUID instead.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationConfigFileHistory", TargetColumn = "CALTETIXStationGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationConfigFileHistory> CALTETIXStationConfigFileHistoryRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationLineParameter", TargetColumn = "CALTETIXStationGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationLineParameter> CALTETIXStationLineParameterRecords { get; set; }
	}
}
