/*
 * Extends Display.DirectoryLineProperty with the DirectoryLine records whose DirLinePropsGUID
 * equals its GUID. These are the ParentDisplay lines, each with its own collections.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryLineProperty : Display.DirectoryLineProperty
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLine", TargetColumn = "DirLinePropsGUID")]
		[Ignore]
		public IEnumerable<DirectoryLine> DirectoryLineRecords { get; set; }


		public DirectoryLineProperty()
		{
		}
	}
}
