using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXAddress : Unique.Lib.Model.Display.CALTETIXAddress
	{
		/// <summary>
		/// Stations linked to this address: rows of CALTETIXStationAddressAssoc whose CALTETIXAddressGUID
		/// equals this record's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationAddressAssoc", TargetColumn = "CALTETIXAddressGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationAddressAssoc> CALTETIXStationAddressAssocRecords { get; set; }
		/// <summary>
		/// Users are linked the same way, through CALTETIXUserAddressAssoc.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXUserAddressAssoc", TargetColumn = "CALTETIXAddressGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXUserAddressAssoc> CALTETIXUserAddressAssocRecords { get; set; }
	}
}
