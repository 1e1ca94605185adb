/*
 * Marks the Display profile-site association as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileSiteAssoc : Display.ProfileSiteAssoc
	{
	}
}
