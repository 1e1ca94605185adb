/*
 * Parent-display counterpart of Display.SupervisingManagerOrgAssoc, inheriting every column.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SupervisingManagerOrgAssoc : Display.SupervisingManagerOrgAssoc
	{
	}
}
