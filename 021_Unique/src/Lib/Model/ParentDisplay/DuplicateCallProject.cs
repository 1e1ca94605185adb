/*
 * Extends Display.DuplicateCallProject with the duplicate calls whose projectGUID equals its GUID.
 * They are held in a collection marked Ignore that starts null.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DuplicateCallProject : Display.DuplicateCallProject
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DuplicateCall", TargetColumn = "projectGUID")]
		[Ignore]
		public IEnumerable<Display.DuplicateCall> DuplicateCallRecords { get; set; }


		public DuplicateCallProject()
		{
		}
	}
}
