/*
 * Marks the Display field-restriction record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileFieldRestriction : Display.ProfileFieldRestriction
	{
	}
}
