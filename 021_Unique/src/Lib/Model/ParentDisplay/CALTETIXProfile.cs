using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXProfile : Unique.Lib.Model.Display.CALTETIXProfile
	{
		/// <summary>
		/// Addresses whose active profile is this one, matched on CALTETIXAddressActiveProfileGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXAddress", TargetColumn = "CALTETIXAddressActiveProfileGUID")]
		[Ignore]
		public IEnumerable<CALTETIXAddress> CALTETIXAddressRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "CALTETIXProfileGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
		/// <summary>
		/// Users match on CALTETIXUserProfileGUID, not on CALTETIXProfileGUID as stations do.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXUser", TargetColumn = "CALTETIXUserProfileGUID")]
		[Ignore]
		public IEnumerable<CALTETIXUser> CALTETIXUserRecords { get; set; }
	}
}
