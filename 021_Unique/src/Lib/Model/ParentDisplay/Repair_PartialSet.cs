/*
 * Marks the Display partial-set record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class Repair_PartialSet : Display.Repair_PartialSet
	{
	}
}
