/*
 * Empty parent-display subclass of Display.SubscriberColumnDef; every member is inherited.
 */
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberColumnDef : Display.SubscriberColumnDef
	{
	}
}
