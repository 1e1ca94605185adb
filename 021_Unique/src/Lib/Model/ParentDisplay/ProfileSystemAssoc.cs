/*
 * Marks the Display profile-system association as a display model with no additions.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileSystemAssoc : Display.ProfileSystemAssoc
	{
	}
}
