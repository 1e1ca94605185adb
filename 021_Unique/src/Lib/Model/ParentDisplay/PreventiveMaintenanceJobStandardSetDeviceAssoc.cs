/*
 * Marks the Display standard set-device association as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobStandardSetDeviceAssoc : Display.PreventiveMaintenanceJobStandardSetDeviceAssoc
	{
	}
}
