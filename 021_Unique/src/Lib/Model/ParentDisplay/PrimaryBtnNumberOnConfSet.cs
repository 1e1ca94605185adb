/*
 * Registers the Display record as a display model with no members added.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PrimaryBtnNumberOnConfSet : Display.PrimaryBtnNumberOnConfSet
	{
	}
}
