/*
 * Registers the Display Cisco number-on-set record as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PrimaryNumberOnSetCisco : Display.PrimaryNumberOnSetCisco
	{
	}
}
