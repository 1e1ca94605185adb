/*
 * Marks the Display profile number-plan association as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileNumberPlanAssoc : Display.ProfileNumberPlanAssoc
	{
	}
}
