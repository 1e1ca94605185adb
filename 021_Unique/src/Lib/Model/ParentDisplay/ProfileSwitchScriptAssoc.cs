/*
 * Registers the Display profile-switch-script association as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileSwitchScriptAssoc : Display.ProfileSwitchScriptAssoc
	{
	}
}
