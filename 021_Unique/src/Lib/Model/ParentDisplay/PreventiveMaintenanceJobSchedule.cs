/*
 * Marks the Display schedule record as a display model with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobSchedule : Display.PreventiveMaintenanceJobSchedule
	{
	}
}
