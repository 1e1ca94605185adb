/*
 * Marks the Display number-on-set record as a display model and adds nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PrimaryNumberOnSet : Display.PrimaryNumberOnSet
	{
	}
}
