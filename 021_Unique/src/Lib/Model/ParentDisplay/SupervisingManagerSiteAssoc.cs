/*
 * Parent-display counterpart of Display.SupervisingManagerSiteAssoc, inheriting every column.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SupervisingManagerSiteAssoc : Display.SupervisingManagerSiteAssoc
	{
	}
}
