/*
 * Marks the Display profile-action association as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileActionAssoc : Display.ProfileActionAssoc
	{
	}
}
