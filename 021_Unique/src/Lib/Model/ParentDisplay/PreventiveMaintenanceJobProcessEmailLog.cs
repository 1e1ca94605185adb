/*
 * Registers the Display email-log record as a display model and adds no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobProcessEmailLog : Display.PreventiveMaintenanceJobProcessEmailLog
	{
	}
}
