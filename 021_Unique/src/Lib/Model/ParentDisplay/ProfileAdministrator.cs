/*
 * Registers the Display profile-administrator record as a display model with no additions.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileAdministrator : Display.ProfileAdministrator
	{
	}
}
