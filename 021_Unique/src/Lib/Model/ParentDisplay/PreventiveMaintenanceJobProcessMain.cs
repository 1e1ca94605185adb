/*
 * Extends the Display process record with its email-log rows, matched where
 * PreventiveMaintenanceJobProcessMainGUID equals this record's GUID. PreventiveMaintenanceJobMain
 * reaches these rows through its process collection.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobProcessMain : Display.PreventiveMaintenanceJobProcessMain
	{
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobProcessEmailLog",
					TargetColumn = "PreventiveMaintenanceJobProcessMainGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobProcessEmailLog> PreventiveMaintenanceJobProcessEmailLogRecords { get; set; }
	}
}
