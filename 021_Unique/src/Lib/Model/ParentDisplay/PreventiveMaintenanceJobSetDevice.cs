/*
 * Registers the Display set-device record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobSetDevice : Display.PreventiveMaintenanceJobSetDevice
	{
	}
}
