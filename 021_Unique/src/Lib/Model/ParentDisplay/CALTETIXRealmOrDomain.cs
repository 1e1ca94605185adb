using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXRealmOrDomain : Unique.Lib.Model.Display.CALTETIXRealmOrDomain
	{
		/// <summary>
		/// Authorization rows whose CALTETIXRealmOrDomainGUID equals this GUID, typed with the Display
		/// class rather than ParentDisplay.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationAuthorization", TargetColumn = "CALTETIXRealmOrDomainGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationAuthorization> CALTETIXStationAuthorizationRecords { get; set; }
	}
}
