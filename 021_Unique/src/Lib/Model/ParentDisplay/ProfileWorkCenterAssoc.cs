/*
 * Registers the Display profile work-center association as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileWorkCenterAssoc : Display.ProfileWorkCenterAssoc
	{
	}
}
