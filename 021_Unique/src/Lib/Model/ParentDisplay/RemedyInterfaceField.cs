/*
 * Registers the Display interface field as a display model with no additions.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class RemedyInterfaceField : Display.RemedyInterfaceField
	{
	}
}
