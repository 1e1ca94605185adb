/*
 * Registers the Display profile-organization association as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileOrgAssoc : Display.ProfileOrgAssoc
	{
	}
}
