/*
 * Empty parent-display subclass of Display.StandardSetToSetMainAssoc that repeats only the two
 * class attributes.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetToSetMainAssoc : Display.StandardSetToSetMainAssoc
	{
	}
}
