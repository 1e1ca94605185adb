/*
 * Two parent-display record classes that inherit everything from their Display counterparts and
 * repeat ExplicitColumns and DisplayModel.
 */
using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCALTETIXDevice : Display.StandardSetTemplateCALTETIXDevice
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCALTETIXStation : Display.StandardSetTemplateCALTETIXStation
	{
	}
}
