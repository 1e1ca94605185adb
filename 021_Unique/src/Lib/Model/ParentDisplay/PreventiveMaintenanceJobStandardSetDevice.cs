/*
 * Registers the Display standard set-device record as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobStandardSetDevice : Display.PreventiveMaintenanceJobStandardSetDevice
	{
	}
}
