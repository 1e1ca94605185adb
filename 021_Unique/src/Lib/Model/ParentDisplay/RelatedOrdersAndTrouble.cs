/*
 * Marks the Display related orders record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RelatedOrdersAndTrouble : Display.RelatedOrdersAndTrouble
	{
	}
}
