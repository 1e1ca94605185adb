/*
 * Parent-display form of Display.SupervisingManager. It adds four child collections, one each for
 * the customer-code, direct-account, org and site association rows that are keyed back to this
 * manager's GUID.
 */
using System.Collections.Generic;

using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SupervisingManager : Display.SupervisingManager
	{
		/// <summary>
		/// Each collection pairs this record's GUID with the SupervisingManagerGUID column of the
		/// named table. Ignore keeps the property out of column mapping, so it holds nothing until
		/// other code sets it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerCustomerCodeAssoc", TargetColumn = "SupervisingManagerGUID")]
		[Ignore]
		public IEnumerable<Display.SupervisingManagerCustomerCodeAssoc> SupervisingManagerCustomerCodeAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerDirectAccountAssoc", TargetColumn = "SupervisingManagerGUID")]
		[Ignore]
		public IEnumerable<Display.SupervisingManagerDirectAccountAssoc> SupervisingManagerDirectAccountAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerOrgAssoc", TargetColumn = "SupervisingManagerGUID")]
		[Ignore]
		public IEnumerable<Display.SupervisingManagerOrgAssoc> SupervisingManagerOrgAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerSiteAssoc", TargetColumn = "SupervisingManagerGUID")]
		[Ignore]
		public IEnumerable<Display.SupervisingManagerSiteAssoc> SupervisingManagerSiteAssocRecords { get; set; }
	}
}
