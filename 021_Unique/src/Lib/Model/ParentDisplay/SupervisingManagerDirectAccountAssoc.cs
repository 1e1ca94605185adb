/*
 * Empty parent-display subclass of Display.SupervisingManagerDirectAccountAssoc that adds no
 * columns or relations.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SupervisingManagerDirectAccountAssoc : Display.SupervisingManagerDirectAccountAssoc
	{
	}
}
