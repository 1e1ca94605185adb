/*
 * Registers the Display standard-set import project as a display model with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobStandardSetImportProject : Display.PreventiveMaintenanceJobStandardSetImportProject
	{
	}
}
