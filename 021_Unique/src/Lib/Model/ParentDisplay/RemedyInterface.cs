/*
 * Extends the Display interface record with its field rows from the RemedyInterfaceFields table,
 * matched where InterfaceGUID equals this record's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RemedyInterface : Display.RemedyInterface
	{
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "RemedyInterfaceFields",
					TargetColumn = "InterfaceGUID")]
		[Ignore]
		public IEnumerable<Display.RemedyInterfaceField> RemedyInterfaceFieldRecords { get; set; }
	}
}
