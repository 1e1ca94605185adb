/*
 * Extends the Display job type with the jobs whose PreventiveMaintenanceJobTypeGUID holds its
 * GUID. The jobs are typed as ParentDisplay, so each keeps its own child collections.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobType : Display.PreventiveMaintenanceJobType
	{
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobMain",
					TargetColumn = "PreventiveMaintenanceJobTypeGUID")]
		[Ignore]
		public IEnumerable<PreventiveMaintenanceJobMain> PreventiveMaintenanceJobMainRecords { get; set; }
	}
}
