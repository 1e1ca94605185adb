/*
 * Marks the Display profile display field as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileDisplayField : Display.ProfileDisplayField
	{
	}
}
