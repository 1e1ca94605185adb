/*
 * Marks the Display order template as a display model and adds no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceOrderTemplate : Display.PreventiveMaintenanceOrderTemplate
	{
	}
}
