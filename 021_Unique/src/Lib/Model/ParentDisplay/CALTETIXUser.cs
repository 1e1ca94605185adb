using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CALTETIXUser : Unique.Lib.Model.Display.CALTETIXUser
	{
		/// <summary>
		/// Addresses that name this user as preferred, via CALTETIXAddressPreferredUserGUID. These are
		/// separate from the association rows below.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXAddress", TargetColumn = "CALTETIXAddressPreferredUserGUID")]
		[Ignore]
		public IEnumerable<CALTETIXAddress> CALTETIXAddressRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXUserAddressAssoc", TargetColumn = "CALTETIXUserGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXUserAddressAssoc> CALTETIXUserAddressAssocRecords { get; set; }
	}
}
