/*
 * Empty parent-display subclass of Display.SubCommandingOfficerResolved, with both class
 * attributes repeated.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubCommandingOfficerResolved : Display.SubCommandingOfficerResolved
	{
	}
}
