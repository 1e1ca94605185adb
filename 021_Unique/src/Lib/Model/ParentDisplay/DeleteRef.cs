/*
 * Extends Display.DeleteRef with three child collections, for data change associations, items and
 * lookup items. Each one links this record's GUID to a DeleteRefGUID column in its own table.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DeleteRef : Display.DeleteRef
	{
		/// <summary>
		/// All three collections are marked Ignore and start null, because the constructor fills
		/// none of them.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DeleteRefDataChangeAssoc", TargetColumn = "DeleteRefGUID")]
		[Ignore]
		public IEnumerable<Display.DeleteRefDataChangeAssoc> DeleteRefDataChangeAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "DeleteRefItem", TargetColumn = "DeleteRefGUID")]
		[Ignore]
		public IEnumerable<Display.DeleteRefItem> DeleteRefItemRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "DeleteRefLookupItem", TargetColumn = "DeleteRefGUID")]
		[Ignore]
		public IEnumerable<Display.DeleteRefLookupItem> DeleteRefLookupItemRecords { get; set; }


		public DeleteRef()
		{
		}
	}
}
